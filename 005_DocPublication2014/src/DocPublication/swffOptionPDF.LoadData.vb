' Fills the PDF options dialog from a stored task configuration, one branch per publication
' method. loadData keeps the standard, the configuration manager and the vault in fields of the
' form, which the rest of the partial class uses. It then translates the form and builds the
' choice lists that all modes share. Next it branches on EnTypeOption, which must be set before
' the call. Each branch selects a tab page, sizes the window and copies configuration values into
' controls, with defaults where a value is missing. It also calls the form's own change handlers
' directly so that dependent controls match the loaded values.
Imports System.Data.OleDb
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports Microsoft.VisualBasic.FileIO

Namespace DocPublication
Partial Public Class swffOptionPDF
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Only the branch for the current EnTypeOption reads configuration; controls that belong to the
  ''' other branches keep their designer state. The lists built before the Select are appended
  ''' without Clear, so calling this twice on one form would add their items again.
  ''' </summary>
  Public Sub loadData(ByVal _myCADStandard As Standard, ByVal _rtcmTaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData), ByVal _edmVault As EPDM.Interop.epdm.IEdmVault10)
    rtcmTaskConfigMng = _rtcmTaskConfigMng
    myCADStandard = _myCADStandard
    ' ralreTiaStandard receives the same argument as myCADStandard, so both fields refer to the
    ' one object passed in.
    ralreTiaStandard = _myCADStandard
    edmVault = _edmVault
    myCADStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

    ' The Excel list gets three entries and the Draftsight list four, all from the swfcbExportPDF
    ' keys. Later SelectedIndex assignments from GetOptionMultiSheets must therefore stay within
    ' 0..2 for Excel and 0..3 for Draftsight, or WinForms throws ArgumentOutOfRangeException.
    swfcbExportPDFExcel.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.0.Text"))
    swfcbExportPDFExcel.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.1.Text"))
    swfcbExportPDFExcel.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.2.Text"))

    swfcbExportPDFDraftsight.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.0.Text"))
    swfcbExportPDFDraftsight.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.1.Text"))
    swfcbExportPDFDraftsight.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.2.Text"))
    swfcbExportPDFDraftsight.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.3.Text"))

    swfcbIdSheetConfig.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbIdSheetConfig.0.Text"))
    swfcbIdSheetConfig.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbIdSheetConfig.1.Text"))
    swfcbIdSheetConfig.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbIdSheetConfig.2.Text"))

    ' The translation keys run from 1 to 5 but SelectedIndex is zero-based. A stored
    ' Publisher_Quality of 2 selects the third entry, whose text comes from key
    ' swfcbQualityPublisher.3.Text.
    swfcbQualityPublisher.Items.Clear()
    swfcbQualityPublisher.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbQualityPublisher.1.Text"))
    swfcbQualityPublisher.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbQualityPublisher.2.Text"))
    swfcbQualityPublisher.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbQualityPublisher.3.Text"))
    swfcbQualityPublisher.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbQualityPublisher.4.Text"))
    swfcbQualityPublisher.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbQualityPublisher.5.Text"))

    swfcbPUBColorDownsampleTarget.Items.Clear()
    ' These entries are fixed and not translated. The target list and the threshold list use
    ' different values at the same positions.
    swfcbPUBColorDownsampleTarget.Items.Add("96 ppp")
    swfcbPUBColorDownsampleTarget.Items.Add("120 ppp")
    swfcbPUBColorDownsampleTarget.Items.Add("150 ppp")
    swfcbPUBColorDownsampleTarget.Items.Add("300 ppp")
    swfcbPUBColorDownsampleTarget.Items.Add("600 ppp")

    swfcbPubColorDownsampleThreshold.Items.Clear()
    swfcbPubColorDownsampleThreshold.Items.Add("96 ppp")
    swfcbPubColorDownsampleThreshold.Items.Add("150 ppp")
    swfcbPubColorDownsampleThreshold.Items.Add("180 ppp")
    swfcbPubColorDownsampleThreshold.Items.Add("450 ppp")
    swfcbPubColorDownsampleThreshold.Items.Add("900 ppp")

    ' Tab indices are 1 for Office, 2 for SolidWorks, 3 for Drafsight and 4 for edrawings. Any
    ' other value leaves the tab, size and settings untouched.
    Select Case EnTypeOption
      Case enmTypeOption.Office

        swftbOptions.SelectedIndex = 1

        swfUpdateDataWord.Checked = rtcmTaskConfigMng.Configuration.UpdateDataWord
        swfExportNoMark.Checked = rtcmTaskConfigMng.Configuration.WordExportNoMark
        swupOptionsWord.Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swupOptionsPDM.1.Text")

        ' The index returned for Excel must lie in 0..2, the three entries added above.
        swfcbExportPDFExcel.SelectedIndex = rtcmTaskConfigMng.Configuration.GetOptionMultiSheets(eTaskGenerateMethode.Excel)

        swfcbIgnoreZonePrint.Checked = rtcmTaskConfigMng.Configuration.Excel_IgnoreZonePrint
        swupOptionsExcel.Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swupOptionsPDM.0.Text")

        ' Only Nothing falls back to "-"; an empty stored separator is shown as empty.
        If rtcmTaskConfigMng.Configuration.Excel_Separator_MultiSheet Is Nothing Then
          swftxSepatorExcel.Text = "-"
        Else
          swftxSepatorExcel.Text = rtcmTaskConfigMng.Configuration.Excel_Separator_MultiSheet
        End If
        swfcbTempExcel.Checked = rtcmTaskConfigMng.Configuration.Excel_UseTempo
        ' A stored 0 counts as unset, so 0 shows 30 and 45 shows 45.
        If rtcmTaskConfigMng.Configuration.Excel_Tempo = 0 Then
          swfupTempoExcel.Value = 30
        Else
          swfupTempoExcel.Value = rtcmTaskConfigMng.Configuration.Excel_Tempo
        End If
        swfcbUpdateLinks.Checked = rtcmTaskConfigMng.Configuration.UpdateDataExcel
        ' Setting Checked to the value it already has raises no CheckedChanged. The handler is
        ' therefore called directly with Nothing for sender and e, so it must not depend on them.
        swfcbTempExcel_CheckedChanged(Nothing, Nothing)
        Me.Height = 500
        Me.Width = 800
        swfcbStartMacro.Checked = rtcmTaskConfigMng.Configuration.RunMacroExcel
        ' The macro name box follows the checkbox here directly instead of through a handler.
        swftxtMacroName.Enabled = swfcbStartMacro.Checked
        swftxtMacroName.Text = rtcmTaskConfigMng.Configuration.RunMacroExcelName

        swfcbFrameSlides.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_FrameSlides
        swfcbPrintHiddenSlides.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_PrintHiddenSlides
        swfcbIncludeMarkup.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_IncludeMarkup
        swfcbIncludeDocProperties.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_IncludeDocProperties
        swfcbDocStructureTags.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_StructureTags
        swfcbUseISO19005_1.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_UseISO19005_1
        swfcbBitmapMissingFonts.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_BitmapMissingFonts
        swfoFormatStandard.Checked = rtcmTaskConfigMng.Configuration.PowerPoint_FormatStandard
        ' The ISO handler runs after every PowerPoint checkbox and the format option are loaded,
        ' so it sees the final loaded state.
        swfcbUseISO19005_1_CheckedChanged(Nothing, Nothing)
        ' The minimal option is set only when FormatStandard is False. When it is True nothing is
        ' assigned to swfoFormatMiminal here.
        If rtcmTaskConfigMng.Configuration.PowerPoint_FormatStandard = False Then
          swfoFormatMiminal.Checked = True
        End If

        ' For none the Title radio button is still checked, so a later tick on the bookmarks
        ' checkbox starts with Title chosen. An enum value outside these three cases leaves all
        ' three controls as they were.
        Select Case rtcmTaskConfigMng.Configuration.Word_Bookmarks
          Case DocPublicationTaskConfigData.enmWordBookmaks.none
            swfcbWordBookmarks.Checked = False
            swfrbBookmarksTitle.Checked = True
            swfrbBookmarksWord.Checked = False
          Case DocPublicationTaskConfigData.enmWordBookmaks.Title
            swfcbWordBookmarks.Checked = True
            swfrbBookmarksTitle.Checked = True
            swfrbBookmarksWord.Checked = False
          Case DocPublicationTaskConfigData.enmWordBookmaks.Word
            swfcbWordBookmarks.Checked = True
            swfrbBookmarksTitle.Checked = False
            swfrbBookmarksWord.Checked = True
        End Select

        swfcbWordBitmapMissingFonts.Checked = rtcmTaskConfigMng.Configuration.Word_BitmapMissingFonts
        swfcbWordIncludeDocProperties.Checked = rtcmTaskConfigMng.Configuration.Word_IncludeDocProperties
        swfcbWordDocStructureTags.Checked = rtcmTaskConfigMng.Configuration.Word_StructureTags
        swfcbWordUseISO19005_1.Checked = rtcmTaskConfigMng.Configuration.Word_UseISO19005_1
        swfoWordFormatStandard.Checked = rtcmTaskConfigMng.Configuration.Word_FormatStandard
        ' As with PowerPoint, the handler is called after all Word values are loaded, including
        ' FormatStandard.
        swfcbWordUseISO19005_1_CheckedChanged(Nothing, Nothing)
        If rtcmTaskConfigMng.Configuration.Word_FormatStandard = False Then
          swfoWordFormatMiminal.Checked = True
        End If

        ' Publisher_Quality must be 0..4 to match the five entries added above.
        swfcbQualityPublisher.SelectedIndex = rtcmTaskConfigMng.Configuration.Publisher_Quality
        swfcbPubIncludeDocProperties.Checked = rtcmTaskConfigMng.Configuration.Publisher_IncludeDocProperties
        swfcbPUBDocStructureTags.Checked = rtcmTaskConfigMng.Configuration.Publisher_DocStructureTags
        swfcbPUBUseISO19005_1.Checked = rtcmTaskConfigMng.Configuration.Publisher_UseISO19005_1
        swfcbPUBBitmapMissingFonts.Checked = rtcmTaskConfigMng.Configuration.Publisher_BitmapMissingFonts
        swfcbPUBUseISO19005_1_CheckedChanged(Nothing, Nothing)
        ' The Word bookmarks handler runs here, after the Select on Word_Bookmarks has set the
        ' checkbox, so the Title and Word radio buttons get their final state.
        swfcbWordBookmarks_CheckedChanged(Nothing, Nothing)

        swfcbVisioColorAsBlack.Checked = rtcmTaskConfigMng.Configuration.Visio_ColorAsBlack
        swfcbVisioStructureTags.Checked = rtcmTaskConfigMng.Configuration.Visio_DocStructureTags
        swfcbVisioBackGround.Checked = rtcmTaskConfigMng.Configuration.Visio_IncludeBackground
        swfcbVisioIncludeDocProperties.Checked = rtcmTaskConfigMng.Configuration.Visio_IncludeDocProperties
        swfcbVisioUseISO19005_1.Checked = rtcmTaskConfigMng.Configuration.Visio_UseISO19005_1
        swfVisioFormatStandard.Checked = rtcmTaskConfigMng.Configuration.Visio_FormatStandard
        ' The Visio handler runs after the Visio checkboxes and format option are set, following
        ' the same order as the other Office applications.
        swfcbVisioUseISO19005_1_CheckedChanged(Nothing, Nothing)
        If rtcmTaskConfigMng.Configuration.Visio_FormatStandard = False Then
          swfVisioFormatMini.Checked = True
        End If
      Case enmTypeOption.SolidWorks
        ' These lists are built only in the SolidWorks branch, so in every other mode they stay
        ' empty.
        swfcbExportDXF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.0.Text"))
        swfcbExportDXF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.1.Text"))
        swfcbExportDXF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.2.Text"))
        swfcbExportDXF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.3.Text"))



        ' The PDF list reuses the DXF keys 0..4, giving five entries where the DXF list has four.
        swfcbExportPDF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.0.Text"))
        swfcbExportPDF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.1.Text"))
        swfcbExportPDF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.2.Text"))
        swfcbExportPDF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.3.Text"))
        swfcbExportPDF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.4.Text"))

        ' This list mixes keys: index 0 and 1 take PDF keys 0 and 1, and index 2 takes DXF key 3.
        ' In the TIF list below, indices 2 and 3 take DXF keys 2 and 3.
        swfcbExportJPGTif.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.0.Text"))
        swfcbExportJPGTif.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.1.Text"))
        swfcbExportJPGTif.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.3.Text"))

        swfcbExportTIF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.0.Text"))
        swfcbExportTIF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportPDF.1.Text"))
        swfcbExportTIF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.2.Text"))
        swfcbExportTIF.Items.Add(myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbExportDXF.3.Text"))


        'Ajout orthographique standard sur la liste déroulante orientation de feuille
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View01"))
        ' Ten entries, View01 to View10, are added and index 0 is preselected before
        ' LoadAllSettingsSW runs.
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View02"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View03"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View04"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View05"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View06"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View07"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View08"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View09"))
        swfcbOrientation.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.View10"))
        swfcbOrientation.SelectedIndex = 0

        'traduction treeview noeuds
        swftvSettings.Nodes(0).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swgfbGeneral.Text")
        ' The indexer needs a designer tree whose first root has at least seven children, indices
        ' 0 to 6. Fewer nodes throw ArgumentOutOfRangeException.
        swftvSettings.Nodes(0).Nodes(0).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swgfbExport01.Text")
        swftvSettings.Nodes(0).Nodes(1).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swgfbExport02.Text")
        swftvSettings.Nodes(0).Nodes(2).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swgfbExport03.Text")
        swftvSettings.Nodes(0).Nodes(3).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swgfbExport04.Text")
        swftvSettings.Nodes(0).Nodes(4).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.UserPanel1.Text")
        swftvSettings.Nodes(0).Nodes(5).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.UserPanel8.Text")
        swftvSettings.Nodes(0).Nodes(6).Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swfcbGenerateByLayer1.Text")
        swftvSettings.ExpandAll()
        ' With Panel3 at 600x400, the tab control becomes 608x426 with its top-left corner at
        ' (-4,-22). It then reaches 4 pixels past the left, right and bottom edges and 22 pixels
        ' above the top of that area.
        swftpSettings.Location = New Drawing.Point(-4, -22)
        swftpSettings.Width = Panel3.Width + 8
        swftpSettings.Height = Panel3.Height + 26


        swftbOptions.SelectedIndex = 2

        ' The three grids lose their existing columns first, so the columns added below are the
        ' only ones.
        swfdgvMappingVar.Columns.Clear()
        swfdgvLayerSW.Columns.Clear()
        swfdgvMappingLayersName.Columns.Clear()

        swfcbForceConversionRef.Checked = rtcmTaskConfigMng.Configuration.ForceConversionIfGetVersionError

        ' The first column of swfdgvMappingVar is a drop-down whose items are the vault's variable
        ' names.
        Dim column As New System.Windows.Forms.DataGridViewComboBoxColumn
        column.HeaderText = myCADStandard.mcmyCAD.Traduction2("DocPublication.MappingColon.0")
        column.Width = 150
        column.Name = "VarePDM"
        column.MaxDropDownItems = 16

        Try
          ' The assignment converts the vault object to IEdmVariableMgr5 at run time and fails
          ' inside the Try if that interface is not available.
          Dim variableMgr As IEdmVariableMgr5 = edmVault
          ' The variables are walked with the PDM position pattern: GetFirstVariablePosition
          ' returns a position, and each GetNextVariable returns one variable and advances pos
          ' until IsNull.
          Dim pos As IEdmPos5 = variableMgr.GetFirstVariablePosition()

          Dim edmVariable As IEdmVariable5
          ' The test comes before the first fetch, so a vault with no variables adds no items.
          Do Until pos.IsNull
            edmVariable = variableMgr.GetNextVariable(pos)
            column.Items.Add(edmVariable.Name)

          Loop

        Catch ex As Exception

        End Try

        swfdgvMappingVar.Columns.Add(column)

        ' -- add column two
        Dim columnLayer As New System.Windows.Forms.DataGridViewTextBoxColumn
        ' This column and columnLayerBis use the same header key, MappingColon.1, in two different
        ' grids.
        columnLayer.HeaderText = myCADStandard.mcmyCAD.Traduction2("DocPublication.MappingColon.1")
        columnLayer.Name = "LayerVar"
        columnLayer.Width = 375
        swfdgvMappingVar.Columns.Add(columnLayer)

        Dim columnLayerBis As New System.Windows.Forms.DataGridViewTextBoxColumn
        columnLayerBis.HeaderText = myCADStandard.mcmyCAD.Traduction2("DocPublication.MappingColon.1")
        columnLayerBis.Name = "LayerName"
        columnLayerBis.Width = 700
        swfdgvLayerSW.Columns.Add(columnLayerBis)

        ' swfdgvMappingLayersName gets two text columns, LayerNameMap and LayerFinalNameMap, added
        ' in that order.
        Dim columnLayerBisBis As New System.Windows.Forms.DataGridViewTextBoxColumn
        columnLayerBisBis.HeaderText = myCADStandard.mcmyCAD.Traduction2("DocPublication.MappingColon.2")
        columnLayerBisBis.Name = "LayerNameMap"
        columnLayerBisBis.Width = 250
        swfdgvMappingLayersName.Columns.Add(columnLayerBisBis)


        Dim columnLayerBisBisBis As New System.Windows.Forms.DataGridViewTextBoxColumn
        columnLayerBisBisBis.HeaderText = myCADStandard.mcmyCAD.Traduction2("DocPublication.MappingColon.3")
        columnLayerBisBisBis.Name = "LayerFinalNameMap"
        columnLayerBisBisBis.Width = 250
        swfdgvMappingLayersName.Columns.Add(columnLayerBisBisBis)
        UserPanelLayer.Height = 200

        ' The four display flags are set only after the user control has received the vault and
        ' language.
        UcConcatFileNameNote.loadData(edmVault, myCADStandard.iLanguage)
        UcConcatFileNameNote.mcShowFirstSonVar = True
        UcConcatFileNameNote.mcShowFixValue = True
        UcConcatFileNameNote.mcShowPDMVar = True
        UcConcatFileNameNote.mcShowPDMVarFolder = True
        UcConcatFileNameNote.mcShowSysVar = True


        ' This runs after every list, tree label and grid column above exists, so the stored
        ' SolidWorks options can be applied to controls that are already built.
        LoadAllSettingsSW(rtcmTaskConfigMng.Configuration.oOptionsSolidWorks)

        rbImage_CheckedChanged(Nothing, Nothing)
        ' Panel9 is read after LoadAllSettingsSW, so it follows whatever state that call left on
        ' the detailing checkbox.
        Panel9.Enabled = swfcbOpenDrawingDetailing.Checked
        Me.Height = 630
        Me.Width = 861

      Case enmTypeOption.Drafsight
        swftbOptions.SelectedIndex = 3
        swfcbTools.SelectedIndex = rtcmTaskConfigMng.Configuration.PDF_DWG_ToolsConvert
        ' The version is chosen by whether a traceur name is stored, not by the version field.
        ' With no name, index 1 is used whatever PDF_Drafsight_Version holds.
        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_TraceurName Is Nothing Then
          swfcbVersionDraftsight.SelectedIndex = 1
        Else
          swfcbVersionDraftsight.SelectedIndex = rtcmTaskConfigMng.Configuration.PDF_Drafsight_Version
        End If
        ' Both handlers run after both indices are set, so each sees the other's final value.
        swfcbTools_SelectedIndexChanged(Nothing, Nothing)
        swfcbVersionDraftsight_SelectedIndexChanged(Nothing, Nothing)

        ' A missing traceur name shows "monochrome.ctb", the same default used for the print style
        ' below.
        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_TraceurName IsNot Nothing Then
          swfcbLayerStyleName.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_TraceurName
        Else
          swfcbLayerStyleName.Text = "monochrome.ctb"
        End If

        swfcbDraftUseStyle.Checked = rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedTraceurStyle
        swfcbLayerStyleName.Enabled = swfcbDraftUseStyle.Checked

        swfcbDraftUseLayerPDF.Checked = rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedLayerPDF
        swfcbDraftPPP.Checked = rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedPPP
        swftxtDraftPPP.Enabled = swfcbDraftPPP.Checked
        swftxtDraftPPP.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_PPPValue

        ' Each margin is written to both Text and Value from the same stored number.
        swftxtMarginB.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginB
        swftxtMarginB.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginB
        swftxtMarginG.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginG
        swftxtMarginG.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginG
        swftxtMarginD.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginD
        swftxtMarginD.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginD
        swftxtMarginH.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginH
        swftxtMarginH.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginH
        ' Called after the PPP text and checkbox are loaded so the handler acts on the stored
        ' value.
        swftxtDraftPPP_TextChanged(Nothing, Nothing)

        ' A missing plotter shows "DWG To PDF.pc3" and a missing style sheet shows
        ' "monochrome.ctb".
        If rtcmTaskConfigMng.Configuration.PDF_AutoCAD_Traceur IsNot Nothing Then
          swfcbTraceur.Text = rtcmTaskConfigMng.Configuration.PDF_AutoCAD_Traceur
        Else
          swfcbTraceur.Text = "DWG To PDF.pc3"
        End If

        If rtcmTaskConfigMng.Configuration.PDF_AutoCAD_styleSheet IsNot Nothing Then
          swfcbStylePrint.Text = rtcmTaskConfigMng.Configuration.PDF_AutoCAD_styleSheet
        Else
          swfcbStylePrint.Text = "monochrome.ctb"
        End If

        ' The Draftsight index must lie in 0..3, the four entries added above.
        swfcbExportPDFDraftsight.SelectedIndex = rtcmTaskConfigMng.Configuration.GetOptionMultiSheets(eTaskGenerateMethode.DrafSight)
        swfcbMonochome.Checked = rtcmTaskConfigMng.Configuration.PDF_Monochrome_Draftsight

        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_Separator_MultiSheet Is Nothing Then
          swftxSepatorDWG.Text = "-"
        Else
          swftxSepatorDWG.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_Separator_MultiSheet
        End If
        swfAddTamponLayout.Checked = rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertPicture
        swfbTamponParam.Enabled = swfAddTamponLayout.Checked
        If swfcbExportPDFDraftsight.SelectedIndex = 0 Then
          swfcbDraftModel.Enabled = False
        Else
          swfcbDraftModel.Enabled = True
          swfcbDraftModel.Checked = rtcmTaskConfigMng.Configuration.PDF_Drafsight_NoExportModel
        End If
        swupOptionsDrafsight.Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.swupOptionsPDM.3.Text")

        ' Ten fixed sizes are followed by one translated entry, which lands at index 10.
        swfcbFormat.Items.Add("A4")
        swfcbFormat.Items.Add("A3")
        swfcbFormat.Items.Add("A2")
        swfcbFormat.Items.Add("A1")
        swfcbFormat.Items.Add("A0")
        swfcbFormat.Items.Add("A")
        swfcbFormat.Items.Add("B")
        swfcbFormat.Items.Add("C")
        swfcbFormat.Items.Add("D")
        swfcbFormat.Items.Add("E")
        swfcbFormat.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg089"))
        swftxtLarg.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatWidth
        swftxtHaut.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_Formatlength

        swfcbVarLarg.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_VARFFormatWidth
        swfcbVarHaut.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_VARFFormatlength
        swfcbVarCorr.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_VARFMappingFormat

        ' FormatByVAR wins over FormatAuto, so both True selects the variable option. Manual is
        ' chosen only when both are False.
        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatByVAR Then
          swfrbManuel.Checked = False
          swfrbVariable.Checked = True
          swfrbAuto.Checked = False
        ElseIf rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatAuto Then
          swfrbManuel.Checked = False
          swfrbVariable.Checked = False
          swfrbAuto.Checked = True
        Else
          swfrbManuel.Checked = True
          swfrbVariable.Checked = False
          swfrbAuto.Checked = False
        End If

        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatByVARMapping Then
          swfbHeightWith.Checked = False
          swfbCorrespondanceVar.Checked = True
        Else
          swfbHeightWith.Checked = True
          swfbCorrespondanceVar.Checked = False
        End If

        ' The Drafsight branch passes False and the eDrawings branch passes True.
        SelectFormatbySize(False)

        If swfcbExportPDFDraftsight.SelectedIndex = 0 Or swfcbExportPDFDraftsight.SelectedIndex = 3 Then
          swfcbDraftModel.Enabled = False
          swfcbDraftModel.Checked = False
        Else
          swfcbDraftModel.Enabled = True
        End If
        LoadListMapping()

        ' In VB, Nothing compares equal to "", so a missing default also takes the Else branch.
        ' SelectedIndex 0 there needs both combos to hold at least one item after LoadListMapping,
        ' or WinForms throws ArgumentOutOfRangeException.
        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault <> "" Then
          swfcbFormatAuto.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault
          swfcbByDefault.Text = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault
        Else
          swfcbFormatAuto.SelectedIndex = 0
          swfcbByDefault.SelectedIndex = 0
        End If

      ' The eDrawings branch sizes the window before selecting tab 4.
      Case enmTypeOption.edrawings
        Me.Height = 400
        Me.Width = 677
        swftbOptions.SelectedIndex = 4

        swfcbEdrwFormat.Items.Add("A4")
        swfcbEdrwFormat.Items.Add("A3")
        swfcbEdrwFormat.Items.Add("A2")
        swfcbEdrwFormat.Items.Add("A1")
        swfcbEdrwFormat.Items.Add("A0")
        swfcbEdrwFormat.Items.Add("A")
        swfcbEdrwFormat.Items.Add("B")
        swfcbEdrwFormat.Items.Add("C")
        swfcbEdrwFormat.Items.Add("D")
        swfcbEdrwFormat.Items.Add("E")
        swfcbEdrwFormat.Items.Add(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg089"))
        ' Unlike the Drafsight branch, these values are copied without defaults for missing
        ' entries.
        swfedrwtxtHaut.Text = rtcmTaskConfigMng.Configuration.PDF_eDrawings_Formatlength
        swfedrwtxtLarg.Text = rtcmTaskConfigMng.Configuration.PDF_eDrawings_FormatWidth

        swfcbEdrwVarLarg.Text = rtcmTaskConfigMng.Configuration.PDF_eDrawings_VARFFormatWidth
        swfcbEdrwVarHaut.Text = rtcmTaskConfigMng.Configuration.PDF_eDrawings_VARFFormatlength
        swfcbEdrwVarCorr.Text = rtcmTaskConfigMng.Configuration.PDF_eDrawings_VARFMappingFormat
        swfcbedrwByDefault.Text = rtcmTaskConfigMng.Configuration.PDF_eDrawings_MappingFormatAutoDefault

        ' eDrawings offers only manual or variable, with no auto option.
        If rtcmTaskConfigMng.Configuration.PDF_eDrawings_FormatByVAR Then
          swfrbEdrwManuel.Checked = False
          swfrbEdwVariable.Checked = True
        Else
          swfrbEdrwManuel.Checked = True
          swfrbEdwVariable.Checked = False
        End If

        If rtcmTaskConfigMng.Configuration.PDF_eDrawings_FormatByVARMapping Then
          swfbEdrwHeightWith.Checked = False
          swfbEdrwCorrespondanceVar.Checked = True
        Else
          swfbEdrwHeightWith.Checked = True
          swfbEdrwCorrespondanceVar.Checked = False
        End If


        SelectFormatbySize(True)

        LoadListMapping()
        ' The stored default is applied again after LoadListMapping, so it is the final text even
        ' if that call changed the combo.
        swfcbedrwByDefault.Text = rtcmTaskConfigMng.Configuration.PDF_eDrawings_MappingFormatAutoDefault

        ' Each panel follows the radio button just loaded, so only the options for the chosen
        ' sizing method are editable.
        TableLayoutPanel24.Enabled = swfbEdrwCorrespondanceVar.Checked
        TableLayoutPanel23.Enabled = swfbEdrwHeightWith.Checked
        Panel7.Enabled = swfrbEdrwManuel.Checked
        Panel8.Enabled = swfrbEdwVariable.Checked
    End Select
  End Sub

End Class
End Namespace

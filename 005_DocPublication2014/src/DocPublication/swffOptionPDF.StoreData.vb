' Copies the current state of the option form's controls into the shared
' rtcmTaskConfigMng.Configuration object. Which group of settings is written depends on
' EnTypeOption: Office writes the Word, Excel, PowerPoint, Publisher and Visio options; SolidWorks
' passes its option set through SaveAllSettingsSW; Drafsight writes format, converter, plotter,
' resolution and margin settings; edrawings writes only format settings. Only the branch for the
' current type runs, so every other group keeps whatever values the configuration already held.
' StoreData changes the configuration in place and does not persist it itself.
Imports myPDMSWManager.myPDMSWManager
Imports myPDMStandard2013

Namespace DocPublication
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

#Region "Attributes"

#End Region

#Region "Public function"
    ''' <summary>
    ''' Reads the controls and assigns the values to rtcmTaskConfigMng.Configuration one by one,
    ''' with no validation except the converter check in the Drafsight branch.
    ''' </summary>
    Public Sub StoreData()

        ' An EnTypeOption value that matches none of the four cases leaves the configuration
        ' untouched.
        Select Case EnTypeOption

            Case enmTypeOption.Office

                'Tab Excel
                rtcmTaskConfigMng.Configuration.UpdateDataWord = swfUpdateDataWord.Checked
                rtcmTaskConfigMng.Configuration.WordExportNoMark = swfExportNoMark.Checked

                ' The combo's SelectedIndex is stored as a number, so the order of its items must
                ' stay in step with how the stored value is read elsewhere; with no selection the
                ' index is -1.
                rtcmTaskConfigMng.Configuration.PDF_MultipleSheets_Excel = swfcbExportPDFExcel.SelectedIndex
                rtcmTaskConfigMng.Configuration.Excel_IgnoreZonePrint = swfcbIgnoreZonePrint.Checked
                rtcmTaskConfigMng.Configuration.Excel_Separator_MultiSheet = swftxSepatorExcel.Text

                rtcmTaskConfigMng.Configuration.Excel_UseTempo = swfcbTempExcel.Checked
                ' Convert.ToInt16 rounds a fractional value to a whole number and raises
                ' OverflowException outside -32768 to 32767.
                rtcmTaskConfigMng.Configuration.Excel_Tempo = Convert.ToInt16(swfupTempoExcel.Value)
                rtcmTaskConfigMng.Configuration.UpdateDataExcel = swfcbUpdateLinks.Checked

                rtcmTaskConfigMng.Configuration.RunMacroExcel = swfcbStartMacro.Checked
                rtcmTaskConfigMng.Configuration.RunMacroExcelName = swftxtMacroName.Text

                ' The flag is only the test value for the Select Case below, which runs the first
                ' case whose condition evaluates to True.
                Dim bEnableBookmarks As Boolean = True

                Select Case bEnableBookmarks
                    ' When the bookmark box is unchecked, the result is none whatever state the
                    ' two radio buttons are in.
                    Case swfcbWordBookmarks.Checked = False
                        rtcmTaskConfigMng.Configuration.Word_Bookmarks = DocPublicationTaskConfigData.enmWordBookmaks.none

                    ' Title is checked before Word, so it wins if both radios were ever checked.
                    ' If the box is checked but neither radio is, no case matches and
                    ' Word_Bookmarks keeps its previous value.
                    Case swfcbWordBookmarks.Checked = True AndAlso swfrbBookmarksTitle.Checked = True
                        rtcmTaskConfigMng.Configuration.Word_Bookmarks = DocPublicationTaskConfigData.enmWordBookmaks.Title


                    Case swfcbWordBookmarks.Checked = True AndAlso swfrbBookmarksWord.Checked = True
                        rtcmTaskConfigMng.Configuration.Word_Bookmarks = DocPublicationTaskConfigData.enmWordBookmaks.Word

                End Select


                rtcmTaskConfigMng.Configuration.Word_BitmapMissingFonts = swfcbWordBitmapMissingFonts.Checked
                rtcmTaskConfigMng.Configuration.Word_IncludeDocProperties = swfcbWordIncludeDocProperties.Checked
                rtcmTaskConfigMng.Configuration.Word_StructureTags = swfcbWordDocStructureTags.Checked
                rtcmTaskConfigMng.Configuration.Word_UseISO19005_1 = swfcbWordUseISO19005_1.Checked
                rtcmTaskConfigMng.Configuration.Word_FormatStandard = swfoWordFormatStandard.Checked

                'powerpoint

                rtcmTaskConfigMng.Configuration.PowerPoint_FrameSlides = swfcbFrameSlides.Checked
                rtcmTaskConfigMng.Configuration.PowerPoint_PrintHiddenSlides = swfcbPrintHiddenSlides.Checked
                rtcmTaskConfigMng.Configuration.PowerPoint_IncludeMarkup = swfcbIncludeMarkup.Checked
                rtcmTaskConfigMng.Configuration.PowerPoint_IncludeDocProperties = swfcbIncludeDocProperties.Checked
                rtcmTaskConfigMng.Configuration.PowerPoint_StructureTags = swfcbDocStructureTags.Checked
                rtcmTaskConfigMng.Configuration.PowerPoint_UseISO19005_1 = swfcbUseISO19005_1.Checked
                rtcmTaskConfigMng.Configuration.PowerPoint_BitmapMissingFonts = swfcbBitmapMissingFonts.Checked

                rtcmTaskConfigMng.Configuration.PowerPoint_FormatStandard = swfoFormatStandard.Checked

                'Publisher
                rtcmTaskConfigMng.Configuration.Publisher_Quality = swfcbQualityPublisher.SelectedIndex
                rtcmTaskConfigMng.Configuration.Publisher_IncludeDocProperties = swfcbPubIncludeDocProperties.Checked
                rtcmTaskConfigMng.Configuration.Publisher_DocStructureTags = swfcbPUBDocStructureTags.Checked
                rtcmTaskConfigMng.Configuration.Publisher_UseISO19005_1 = swfcbPUBUseISO19005_1.Checked
                rtcmTaskConfigMng.Configuration.Publisher_BitmapMissingFonts = swfcbPUBBitmapMissingFonts.Checked


                'Visio
                rtcmTaskConfigMng.Configuration.Visio_ColorAsBlack = swfcbVisioColorAsBlack.Checked
                rtcmTaskConfigMng.Configuration.Visio_DocStructureTags = swfcbVisioStructureTags.Checked
                rtcmTaskConfigMng.Configuration.Visio_FormatStandard = swfVisioFormatStandard.Checked
                rtcmTaskConfigMng.Configuration.Visio_IncludeBackground = swfcbVisioBackGround.Checked
                rtcmTaskConfigMng.Configuration.Visio_IncludeDocProperties = swfcbVisioIncludeDocProperties.Checked
                rtcmTaskConfigMng.Configuration.Visio_UseISO19005_1 = swfcbVisioUseISO19005_1.Checked

            Case enmTypeOption.SolidWorks

                'Mise à jour infos ref manquante 
                rtcmTaskConfigMng.Configuration.oOptionsSolidWorks = SaveAllSettingsSW(rtcmTaskConfigMng.Configuration.oOptionsSolidWorks)
                rtcmTaskConfigMng.Configuration.ForceConversionIfGetVersionError = swfcbForceConversionRef.Checked

            Case enmTypeOption.Drafsight


                'Draftsight
                rtcmTaskConfigMng.Configuration.PDF_MultipleSheets_Draftsight = swfcbExportPDFDraftsight.SelectedIndex
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_NoExportModel = swfcbDraftModel.Checked
                ' The format dimensions are stored as raw text and are not parsed or checked here.
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_Formatlength = swftxtHaut.Text
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatWidth = swftxtLarg.Text
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_VARFFormatWidth = swfcbVarLarg.Text
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_VARFFormatlength = swfcbVarHaut.Text
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_VARFMappingFormat = swfcbVarCorr.Text
                ' The three format modes (by variable, by variable mapping and automatic) are each
                ' stored as a separate flag taken from their own control.
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatByVAR = swfrbVariable.Checked
                rtcmTaskConfigMng.Configuration.PDF_Monochrome_Draftsight = swfcbMonochome.Checked
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_Separator_MultiSheet = swftxSepatorDWG.Text
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatByVARMapping = swfbCorrespondanceVar.Checked
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault = swfcbFormatAuto.Text
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_FormatAuto = swfrbAuto.Checked

                'Tampon Layout
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertPicture = swfAddTamponLayout.Checked

                'convertisseur principal (DWG TrueView ou DraftSight)

                rtcmTaskConfigMng.Configuration.PDF_DWG_ToolsConvert = swfcbTools.SelectedIndex

                rtcmTaskConfigMng.Configuration.PDF_AutoCAD_Traceur = swfcbTraceur.Text
                rtcmTaskConfigMng.Configuration.PDF_AutoCAD_styleSheet = swfcbStylePrint.Text

                'Draftsight
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_Version = swfcbVersionDraftsight.SelectedIndex
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_TraceurName = swfcbLayerStyleName.Text
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedTraceurStyle = swfcbDraftUseStyle.Checked

                'Layer
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedLayerPDF = swfcbDraftUseLayerPDF.Checked

                'PPP 
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedPPP = swfcbDraftPPP.Checked
                ' The resolution value is stored as text, even when the PPP option is unchecked.
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_PPPValue = swftxtDraftPPP.Text


                'Marge 
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginB = Convert.ToDouble(swftxtMarginB.Value)
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginG = Convert.ToDouble(swftxtMarginG.Value)
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginD = Convert.ToDouble(swftxtMarginD.Value)
                rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginH = Convert.ToDouble(swftxtMarginH.Value)

                ' By this point every Drafsight value, including the converter choice none, has
                ' already been written. The message only informs the user, and Exit Sub ends the
                ' method just as reaching End Select would.
                If rtcmTaskConfigMng.Configuration.PDF_DWG_ToolsConvert = DocPublicationTaskConfigData.ConvertDWGType.none Then
                    ' The message text comes from Traduction2, using a translation key and six
                    ' empty arguments.
                    MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg090", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            ' For eDrawings only the sheet format settings are stored: fixed dimensions, the
            ' variable names, the default mapping and the two mode flags.
            Case enmTypeOption.edrawings


                'tab eDrawings
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_Formatlength = swfedrwtxtHaut.Text
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_FormatWidth = swfedrwtxtLarg.Text
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_VARFFormatWidth = swfcbEdrwVarLarg.Text
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_VARFFormatlength = swfcbEdrwVarHaut.Text
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_VARFMappingFormat = swfcbEdrwVarCorr.Text
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_MappingFormatAutoDefault = swfcbedrwByDefault.Text
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_FormatByVAR = swfrbEdwVariable.Checked
                ' The variable-mapping flag is stored separately from FormatByVAR, and this code
                ' does not reconcile them if both are set.
                rtcmTaskConfigMng.Configuration.PDF_eDrawings_FormatByVARMapping = swfbEdrwCorrespondanceVar.Checked

        End Select

    End Sub
#End Region

End Class
End Namespace

' Moves a SolidWorks publication settings object to and from the controls of an options form. The
' settings cover general view options, multi-sheet export modes, DXF options, image or note
' insertion, configuration choice and layer mappings. LoadAllSettingsSW fills the controls and
' then sets the enabled state of dependent controls, partly by calling their change handlers
' directly. SaveAllSettingsSW reads the same controls back into the object. The Ok and Cancel
' handlers only set DialogResult and close, so reading the controls is left to whoever calls
' SaveAllSettingsSW. Both directions use edmVault to turn the inserted image path into PDM file
' and folder IDs and back, and the colour picker keeps its custom colours in XML settings.
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swpublished
Imports EPDM.Interop.EPDMResultCode
Imports EPDM.Interop.epdm
Imports System.IO
Imports myCADStandard.mcmyCAD
Imports myPDMStandard.mcmyPDM
Imports myPDMSWManager.ConfigurationManager
Imports DocPublication_2014.DocPublication
Imports DocPublication_2014.DocPublicationPDM
Imports DocPublication_2014.DocPublication2D
Imports DocPublication_2014.DocPublicationAdmin
Imports Microsoft.Win32
Imports System.Drawing

Namespace DocPublication
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting DialogResult before Close makes a modal ShowDialog call return OK; the controls keep
    ''' their values for a later SaveAllSettingsSW call.
    ''' </summary>
    Private Sub swfbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOk.Click
        '----------------------------------------------------
        DialogResult = DialogResult.OK
        Close()
        '----------------------------------------------------
    End Sub
    ''' <summary>
    ''' Mirrors the Ok handler with Cancel, so the caller can tell the two apart and skip saving.
    ''' </summary>
    Private Sub swfbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        '----------------------------------------------------
        DialogResult = DialogResult.Cancel
        Close()
        '----------------------------------------------------
    End Sub
    ''' <summary>
    ''' Copies every control into AllSettings, creating the object when Nothing is passed, and
    ''' returns it. The catch block is empty, so any exception ends the copy and the function then
    ''' returns Nothing; some fields of the passed object may already have been overwritten by then.
    ''' </summary>
    Public Function SaveAllSettingsSW(ByVal AllSettings As DocPublicationTaskConfigData.SettingsSW) As DocPublicationTaskConfigData.SettingsSW
        Try
            '----------------------------------------------------
            If AllSettings Is Nothing Then
                AllSettings = New DocPublicationTaskConfigData.SettingsSW
            End If
            'General
            AllSettings.General_ZoomAll = swfbZoomAll.Checked
            ' SelectedIndex is stored as a plain index, and LoadAllSettingsSW restores it by
            ' index, so the combo's item order must stay stable; -1 is stored when nothing is
            ' selected.
            AllSettings.General_Orientation = swfcbOrientation.SelectedIndex
            AllSettings.General_ChangeColor = swfcbDocumentColor.Checked
            AllSettings.General_Color = swfbDocumentColor.BackColor
            AllSettings.General_UseTempo = swfcbUseTempo.Checked
            ' NumericUpDown.Value is a Decimal and is converted to the field's type on assignment.
            AllSettings.General_Tempo = swfnudTempo.Value
            AllSettings.General_TempoMo = swfnudTempoMo.Value
            AllSettings.General_CheckSWResponse = swfcbAnalyseBlock.Checked
            AllSettings.General_CheckSWReponseTime = swfupDuringCheck.Value
            AllSettings.General_Rebuild = swfcbRebuild.Checked
            AllSettings.General_OpenFullScreen = swfcbOpenFullScreen.Checked
            AllSettings.General_OpenDrawingDetailing = swfcbOpenDrawingDetailing.Checked
            AllSettings.eDrawing_DrawingsAllSheets = swfcbeDrawingsAllSheets.Checked
            AllSettings.eDrawing_AllConfigurations = swfcbeDrawingsAllConfigurations.Checked

            'PDF
            AllSettings.PDF_CreatePDF3D = swfcbPDF3D.Checked
            ' These multi-sheet modes are stored as combo indexes too; on load, the matching
            ' SelectedIndexChanged handlers are run after the indexes are restored.
            AllSettings.PDF_MultipleSheets = swfcbExportPDF.SelectedIndex
            AllSettings.Picture_MultipleSheets = swfcbExportJPGTif.SelectedIndex
            AllSettings.TIF_MultipleSheets = swfcbExportTIF.SelectedIndex

            AllSettings.General_IdSheetConfig = swfcbIdSheetConfig.SelectedIndex

            AllSettings.DXFDraw_SheetsName = swftxtNameSheetDXF.Text
            AllSettings.PDF_SheetsName = swftxtNameSheetPDF.Text
            AllSettings.Picture_SheetsName = swftxtNameSheetJPG.Text
            AllSettings.TIF_SheetsName = swftxtNameSheetTIF.Text
            AllSettings.DXFDraw_MapColors = swfcbMapColors.Checked
            AllSettings.DXFDraw_ExpandBloc = swfcbExpandBloc.Checked
            AllSettings.DXFDraw_ColorNote = swfcbColorNote.Checked
            AllSettings.DXFDraw_MultipleSheets = swfcbExportDXF.SelectedIndex

            AllSettings.DXFFolded_AllBodiesInSingleFile = swfcbSheetMetalPart.Checked
            AllSettings.DXFFolded_EntityGeometry = swfcbDXFExportEntity01.Checked
            AllSettings.DXFFolded_HidenEdges = swfcbDXFExportEntity02.Checked
            AllSettings.DXFFolded_BendLines = swfcbDXFExportEntity03.Checked
            AllSettings.DXFFolded_Sketches = swfcbDXFExportEntity04.Checked
            AllSettings.DXFFolded_Libraries = swfcbDXFExportEntity05.Checked
            AllSettings.DXFFolded_FormingTools = swfcbDXFExportEntity06.Checked
            AllSettings.DXFFolded_BoundingBox = swfcbDXFExportEntity07.Checked

            ' Each list view row is flattened to "text|subitem", so a row "7" with subitem "2"
            ' becomes "7|2". LoadAllSettingsSW splits on "|" to rebuild the rows, so the format
            ' depends on neither column containing "|".
            Dim itmColorLine As String
            Dim ListItms As New List(Of String)
            For Each itmColor As ListViewItem In swflvMapColors.Items
                itmColorLine = itmColor.Text & "|" & itmColor.SubItems(1).Text
                ListItms.Add(itmColorLine)
            Next itmColor
            AllSettings.DXFMapColors_Items = ListItms

            'Picture
            AllSettings.InsertPicture = swfcbInsertImage.Checked
            AllSettings.InsertImageOnSheet = swfrbInsertImageOnSheet.Checked
            AllSettings.InsertImageOnSheetNumber = swfnudInsertImageOnSheet.Value
            AllSettings.InsertImageAllSheets = swfrbInsertImageAllSheets.Checked
            'ID
            If File.Exists(swftbInsertImagePathName.Text) = True Then
                Dim fold As IEdmFolder5 = Nothing
                Dim fil As IEdmFile5 = edmVault.GetFileFromPath(swftbInsertImagePathName.Text, fold)
                If fil IsNot Nothing Then
                    AllSettings.InsertImageID = fil.ID
                    AllSettings.InsertImageFolderID = fold.ID
                End If
            End If
            'Pathname
            AllSettings.InsertImagePathName = swftbInsertImagePathName.Text
            AllSettings.InsertImageWidth = swfnudInsertImageWidth.Value
            AllSettings.InsertImageHeight = swfnudInsertImageHeight.Value

            AllSettings.InsertImageTop = swfnudInsertImageY.Value
            AllSettings.InsertImageLeft = swfnudInsertImageX.Value
            AllSettings.InsertImageRadio = swfcbInsertImageRadio.Checked
            AllSettings.InsertImageRotate = swfnudInsertImageRotate.Value
            'Position
            Select Case (True)
                Case lbCenter.Checked = True
                    AllSettings.InsertImagePosition = DocPublicationTaskConfigData.enmPosition.Center
                Case lbLeft.Checked = True
                    AllSettings.InsertImagePosition = DocPublicationTaskConfigData.enmPosition.OrigineSheet
                Case lbRight.Checked = True
                    AllSettings.InsertImagePosition = DocPublicationTaskConfigData.enmPosition.RightDown
            End Select
            ' Codes 0 to 3 stand for active, first, named and all configurations, and they must
            ' match the Select Case in LoadAllSettingsSW.
            Select Case (True)
                Case swfobConfigActive.Checked = True
                    AllSettings.Export_TypeConfig = 0
                Case swfobConfigFirst.Checked = True
                    AllSettings.Export_TypeConfig = 1
                Case swfobConfigName.Checked = True
                    AllSettings.Export_TypeConfig = 2
                Case swfobConfigAll.Checked = True
                    AllSettings.Export_TypeConfig = 3
            End Select
            AllSettings.Export_ConfigName = swftbNameConfig.Text
            AllSettings.Separator_MultiSheet = swftxtSeparateurSheet.Text
            'Layer
            AllSettings.GenerateByLayer = swfcbGenerateByLayer.Checked
            AllSettings.GenerateByVarePDM = swfrbMapePDM.Checked
            AllSettings.NoPrintLayer = swfcbPrintLayer.Checked
            'Mapping Variable
            AllSettings.LayerMappingVar_Items = New List(Of String())
            ' EndEdit commits any cell still being edited; without it, the last value typed into a
            ' grid would not be in Cells().Value yet.
            swfdgvMappingVar.EndEdit()
            swfdgvMappingLayersName.EndEdit()
            swfdgvLayerSW.EndEdit()
            For Each LayerRow As DataGridViewRow In swfdgvMappingVar.Rows
                ' Rows with either cell blank are skipped, which also covers the grid's empty
                ' new-row line whose values are Nothing, since VB compares Nothing equal to "".
                If LayerRow.Cells(0).Value <> "" AndAlso LayerRow.Cells(1).Value <> "" Then AllSettings.LayerMappingVar_Items.Add({LayerRow.Cells(0).Value, LayerRow.Cells(1).Value})
            Next LayerRow
            'LayerSW
            AllSettings.LayerSW_Items = New List(Of String)
            For Each LayerRowSW As DataGridViewRow In swfdgvLayerSW.Rows
                If LayerRowSW.Cells(0).Value <> "" Then AllSettings.LayerSW_Items.Add(LayerRowSW.Cells(0).Value)
            Next LayerRowSW
            'Mapping Layer/Feuillet
            If AllSettings.LayerMappingName_Items Is Nothing Then AllSettings.LayerMappingName_Items = New List(Of String())
            For Each LayerRow As DataGridViewRow In swfdgvMappingLayersName.Rows
                If LayerRow.Cells(0).Value <> "" AndAlso LayerRow.Cells(1).Value <> "" Then
                    Dim tmpcell0 As String = LayerRow.Cells(0).Value
                    Dim tmpVL As String() = AllSettings.LayerMappingName_Items.Find(Function(itm) itm(0) = tmpcell0)
                    If tmpVL Is Nothing Then
                        AllSettings.LayerMappingName_Items.Add({LayerRow.Cells(0).Value, LayerRow.Cells(1).Value})
                    Else
                        ' Find returns the array held in the list, so assigning its second element
                        ' updates the stored entry in place without a remove and add.
                        tmpVL(1) = LayerRow.Cells(1).Value
                    End If

                End If
            Next LayerRow
            ' VersionSWUsed is always cleared on save; the version label on the form is not read
            ' back.
            AllSettings.VersionSWUsed = ""
            ' The note text comes from the user control in its ID-counter form, the same property
            ' LoadAllSettingsSW writes.
            AllSettings.InsertPictureNote = UcConcatFileNameNote.TextValueWithIDCounter
            Select Case (True)
                Case rbImage.Checked = True
                    AllSettings.InsertPictureType = DocPublicationTaskConfigData.enmPictureType.Picture
                Case rbNote.Checked = True
                    AllSettings.InsertPictureType = DocPublicationTaskConfigData.enmPictureType.Note
            End Select
            ' The note font travels in SettingText.Tag, which LoadAllSettingsSW sets and this line
            ' reads back unchanged unless something else replaces the Tag.
            AllSettings.InsertPictureNoteFont = SettingText.Tag
            ' An empty printer name falls back to "Microsoft Print to PDF"; the text box is
            ' updated as well, so the form shows the value that was saved.
            If String.IsNullOrEmpty(swfpName.Text) Then swfpName.Text = "Microsoft Print to PDF"
            AllSettings.PrintToPDFName = swfpName.Text
            Return AllSettings
            '----------------------------------------------------
        Catch ex As Exception
            '----------------------------------------------------
        End Try
    End Function
    ''' <summary>
    ''' AllSettings is ByRef so that a Nothing argument is replaced in the caller by the new object.
    ''' The method also writes sheet-name defaults and InsertImageID back into it. Any exception
    ''' stops loading and shows a message, and controls filled before the failure keep their new
    ''' values.
    ''' </summary>
    Public Sub LoadAllSettingsSW(ByRef AllSettings As DocPublicationTaskConfigData.SettingsSW)
        Try
            '----------------------------------------------------
            If AllSettings Is Nothing Then
                AllSettings = New DocPublicationTaskConfigData.SettingsSW
            End If
            swfbZoomAll.Checked = AllSettings.General_ZoomAll
            ' The orientation combo is only usable while Zoom All is checked.
            swfcbOrientation.Enabled = swfbZoomAll.Checked
            swfcbOrientation.SelectedIndex = AllSettings.General_Orientation
            swfcbDocumentColor.Checked = AllSettings.General_ChangeColor
            swfbDocumentColor.BackColor = AllSettings.General_Color
            swfcbUseTempo.Checked = AllSettings.General_UseTempo
            swfnudTempo.Value = AllSettings.General_Tempo
            swfcbOpenFullScreen.Checked = AllSettings.General_OpenFullScreen 'swfcbOpenFullScreen
            ' A stored value outside the NumericUpDown's Minimum and Maximum throws, so 10 is used
            ' instead of aborting the whole load.
            Try
                swfnudTempoMo.Value = AllSettings.General_TempoMo
            Catch ex As Exception
                swfnudTempoMo.Value = 10
            End Try
            swfcbAnalyseBlock.Checked = AllSettings.General_CheckSWResponse
            ' For a numeric field, = Nothing tests for 0, so a stored 0 shows as 30 in the
            ' control.
            If AllSettings.General_CheckSWReponseTime = Nothing Then swfupDuringCheck.Value = 30 Else swfupDuringCheck.Value = AllSettings.General_CheckSWReponseTime
            swfcbRebuild.Checked = AllSettings.General_Rebuild
            swfcbOpenDrawingDetailing.Checked = AllSettings.General_OpenDrawingDetailing 'swfcbOpenDrawingDetailing
            swfcbeDrawingsAllSheets.Checked = AllSettings.eDrawing_DrawingsAllSheets
            swfcbeDrawingsAllConfigurations.Checked = AllSettings.eDrawing_AllConfigurations
            'PDF
            swfcbPDF3D.Checked = AllSettings.PDF_CreatePDF3D
            swfcbExportPDF.SelectedIndex = AllSettings.PDF_MultipleSheets
            swfcbExportJPGTif.SelectedIndex = AllSettings.Picture_MultipleSheets
            swfcbExportTIF.SelectedIndex = AllSettings.TIF_MultipleSheets
            swfcbIdSheetConfig.SelectedIndex = AllSettings.General_IdSheetConfig
            ' Sheet-ID mode 2 disables the separator text box, and any other index enables it.
            If swfcbIdSheetConfig.SelectedIndex = 2 Then swftxtSeparateurSheet.Enabled = False Else swftxtSeparateurSheet.Enabled = True
            ' The selection-changed handlers are called directly with Nothing arguments so that
            ' their effects are applied once with the loaded indexes, whether or not an event
            ' fires.
            swfcbExportPDF_SelectedIndexChanged(Nothing, Nothing)
            swfcbExportJPGTif_SelectedIndexChanged(Nothing, Nothing)
            swfcbExportTIF_SelectedIndexChanged(Nothing, Nothing)
            'DXFMapColors_
            swfcbMapColors.Checked = AllSettings.DXFDraw_MapColors
            swfcbExpandBloc.Checked = AllSettings.DXFDraw_ExpandBloc
            swfcbColorNote.Checked = AllSettings.DXFDraw_ColorNote
            swfcbExportDXF.SelectedIndex = AllSettings.DXFDraw_MultipleSheets
            swfcbExportDXF_SelectedIndexChanged(Nothing, Nothing)

            ' A missing sheet name filter defaults to a wildcard pattern built around the format
            ' name, such as "*PDF*".
            If AllSettings.DXFDraw_SheetsName IsNot Nothing Then swftxtNameSheetDXF.Text = AllSettings.DXFDraw_SheetsName Else swftxtNameSheetDXF.Text = "*DXF*"
            If AllSettings.PDF_SheetsName IsNot Nothing Then swftxtNameSheetPDF.Text = AllSettings.PDF_SheetsName Else swftxtNameSheetPDF.Text = "*PDF*"
            If AllSettings.Picture_SheetsName IsNot Nothing Then swftxtNameSheetJPG.Text = AllSettings.Picture_SheetsName Else swftxtNameSheetJPG.Text = "*JPG*"
            If AllSettings.TIF_SheetsName IsNot Nothing Then swftxtNameSheetTIF.Text = AllSettings.TIF_SheetsName Else swftxtNameSheetTIF.Text = "*TIF*"
            ' The PDF, picture and TIF filters are copied back so the settings object holds the
            ' same defaults the form shows.
            AllSettings.PDF_SheetsName = swftxtNameSheetPDF.Text
            AllSettings.Picture_SheetsName = swftxtNameSheetJPG.Text
            AllSettings.TIF_SheetsName = swftxtNameSheetTIF.Text

            swfcbSheetMetalPart.Checked = AllSettings.DXFFolded_AllBodiesInSingleFile
            swfcbDXFExportEntity01.Checked = AllSettings.DXFFolded_EntityGeometry
            swfcbDXFExportEntity02.Checked = AllSettings.DXFFolded_HidenEdges
            swfcbDXFExportEntity03.Checked = AllSettings.DXFFolded_BendLines
            swfcbDXFExportEntity04.Checked = AllSettings.DXFFolded_Sketches
            swfcbDXFExportEntity05.Checked = AllSettings.DXFFolded_Libraries
            swfcbDXFExportEntity06.Checked = AllSettings.DXFFolded_FormingTools
            swfcbDXFExportEntity07.Checked = AllSettings.DXFFolded_BoundingBox
            ' Rows are appended to whatever swflvMapColors already holds. Each stored string must
            ' contain a "|", or itmsSp(1) is out of range and the load stops in the catch block.
            If AllSettings.DXFMapColors_Items IsNot Nothing AndAlso AllSettings.DXFMapColors_Items.Count > 0 Then
                Dim itmsSp As String()
                For Each itmColor As String In AllSettings.DXFMapColors_Items
                    itmsSp = itmColor.Split("|")
                    swflvMapColors.Items.Add(itmsSp(0)).SubItems.Add(itmsSp(1))
                Next itmColor
            End If
            'Picture
            swftbInsertImagePathName.Text = AllSettings.InsertImagePathName
            ' The image ID is refreshed from the stored path when the file exists locally; the
            ' folder ID is not refreshed here.
            If File.Exists(swftbInsertImagePathName.Text) = True Then
                Dim fold As IEdmFolder5 = Nothing
                Dim fil As IEdmFile5 = edmVault.GetFileFromPath(swftbInsertImagePathName.Text, fold)
                If fil IsNot Nothing Then AllSettings.InsertImageID = fil.ID
            End If
            swfcbInsertImage.Checked = AllSettings.InsertPicture
            ' Panel4 holds the insertion options and is usable only when image insertion is on.
            Panel4.Enabled = swfcbInsertImage.Checked
            swfrbInsertImageOnSheet.Checked = AllSettings.InsertImageOnSheet
            swfnudInsertImageOnSheet.Value = AllSettings.InsertImageOnSheetNumber
            swfrbInsertImageAllSheets.Checked = AllSettings.InsertImageAllSheets
            ' A non-zero image ID takes priority: the path box is replaced by the file's local
            ' path in the stored folder. If the vault lookup fails, the box is cleared rather than
            ' left with a stale path.
            If Not AllSettings.InsertImageID = 0 Then
                Try
                    Dim edmfile5 As IEdmFile5 = edmVault.GetObject(EdmObjectType.EdmObject_File, AllSettings.InsertImageID)
                    swftbInsertImagePathName.Text = edmfile5.GetLocalPath(AllSettings.InsertImageFolderID)
                Catch ex As Exception
                    swftbInsertImagePathName.Text = ""
                End Try

            End If
            ' These NumericUpDown assignments throw on out-of-range values, which ends the load
            ' through the outer catch.
            swfnudInsertImageWidth.Value = AllSettings.InsertImageWidth
            swfnudInsertImageHeight.Value = AllSettings.InsertImageHeight
            swfnudInsertImageY.Value = AllSettings.InsertImageTop
            swfnudInsertImageX.Value = AllSettings.InsertImageLeft
            swfcbInsertImageRadio.Checked = AllSettings.InsertImageRadio
            swfnudInsertImageRotate.Value = AllSettings.InsertImageRotate
            ' The three position options are set explicitly both ways so that exactly one stays
            ' checked; an unknown enum value leaves them as they were.
            Select Case (AllSettings.InsertImagePosition)
                Case DocPublicationTaskConfigData.enmPosition.Center
                    lbCenter.Checked = True
                    lbLeft.Checked = False
                    lbRight.Checked = False
                Case DocPublicationTaskConfigData.enmPosition.OrigineSheet
                    lbLeft.Checked = True
                    lbCenter.Checked = False
                    lbRight.Checked = False
                Case DocPublicationTaskConfigData.enmPosition.RightDown
                    lbRight.Checked = True
                    lbLeft.Checked = False
                    lbCenter.Checked = False
            End Select
            ' Values outside 0 to 3 match no case and leave the configuration radio buttons
            ' unchanged.
            Select Case (AllSettings.Export_TypeConfig)
                Case 0
                    swfobConfigActive.Checked = True
                    swfobConfigFirst.Checked = False
                    swfobConfigName.Checked = False
                    swfobConfigAll.Checked = False
                Case 1
                    swfobConfigActive.Checked = False
                    swfobConfigFirst.Checked = True
                    swfobConfigName.Checked = False
                    swfobConfigAll.Checked = False
                Case 2
                    swfobConfigActive.Checked = False
                    swfobConfigFirst.Checked = False
                    swfobConfigName.Checked = True
                    swfobConfigAll.Checked = False
                Case 3
                    swfobConfigActive.Checked = False
                    swfobConfigFirst.Checked = False
                    swfobConfigName.Checked = False
                    swfobConfigAll.Checked = True
            End Select
            'Nom de la configuration
            swftbNameConfig.Text = AllSettings.Export_ConfigName
            ' The configuration name box is only editable when the named-configuration option is
            ' selected.
            swftbNameConfig.Enabled = swfobConfigName.Checked
            ' A missing separator defaults to "-".
            If AllSettings.Separator_MultiSheet Is Nothing Then swftxtSeparateurSheet.Text = "-" Else swftxtSeparateurSheet.Text = AllSettings.Separator_MultiSheet
            'Verify If Layer Is Onlly Printed
            swfcbPrintLayer.Checked = AllSettings.NoPrintLayer
            'Layer
            If AllSettings.GenerateByVarePDM = True Then
                swfrbMapSW.Checked = False
                swfrbMapePDM.Checked = True
            Else
                swfrbMapSW.Checked = True
                swfrbMapePDM.Checked = False
            End If
            swfcbGenerateByLayer.Checked = AllSettings.GenerateByLayer
            ' The layer panel and the print-layer checkbox follow the generate-by-layer checkbox.
            swfpLayer.Enabled = swfcbGenerateByLayer.Checked
            swfcbPrintLayer.Enabled = swfcbGenerateByLayer.Checked
            ' _LayerNames collects distinct layer names in first-seen order, from the second
            ' column of the variable mapping and then from the SW layer list. They become the rows
            ' of the name mapping grid. For example, variable items {"V1","L1"},{"V2","L1"} and SW
            ' items {"L2"} give L1 and L2, so two rows.
            Dim _LayerNames As New List(Of String)
            If AllSettings.LayerMappingVar_Items IsNot Nothing AndAlso AllSettings.LayerMappingVar_Items.Count > 0 Then
                ' Rows.Add(n) appends n blank rows. The loop may also meet the grid's new-row
                ' line, so the index guard stops once every stored item is placed.
                swfdgvMappingVar.Rows.Add(AllSettings.LayerMappingVar_Items.Count)
                For Each LayerRow As DataGridViewRow In swfdgvMappingVar.Rows
                    If LayerRow.Index > AllSettings.LayerMappingVar_Items.Count - 1 Then Exit For
                    Dim tmpcell1 As String = AllSettings.LayerMappingVar_Items(LayerRow.Index)(1)
                    LayerRow.Cells(0).Value = AllSettings.LayerMappingVar_Items(LayerRow.Index)(0)
                    LayerRow.Cells(1).Value = tmpcell1
                    ' The Tag keeps the loaded value alongside the editable cell value.
                    LayerRow.Cells(1).Tag = tmpcell1
                    If _LayerNames.Find(Function(itm) itm = tmpcell1) Is Nothing Then _LayerNames.Add(tmpcell1)
                Next LayerRow
            End If
            If AllSettings.LayerSW_Items IsNot Nothing AndAlso AllSettings.LayerSW_Items.Count > 0 Then
                swfdgvLayerSW.Rows.Add(AllSettings.LayerSW_Items.Count)
                For Each LayerRow As DataGridViewRow In swfdgvLayerSW.Rows
                    If LayerRow.Index > AllSettings.LayerSW_Items.Count - 1 Then Exit For
                    Dim tmpcell1 As String = AllSettings.LayerSW_Items(LayerRow.Index)
                    LayerRow.Cells(0).Value = tmpcell1
                    LayerRow.Cells(0).Tag = tmpcell1
                    If _LayerNames.Find(Function(itm) itm = tmpcell1) Is Nothing Then _LayerNames.Add(tmpcell1)
                Next LayerRow
            End If
            ' Creating the list here lets the Find below run even when no name mapping was ever
            ' saved.
            If AllSettings.LayerMappingName_Items Is Nothing Then AllSettings.LayerMappingName_Items = New List(Of String())
            If _LayerNames.Count > 0 Then
                swfdgvMappingLayersName.Rows.Add(_LayerNames.Count)
                For Each LayerRow As DataGridViewRow In swfdgvMappingLayersName.Rows
                    If LayerRow.Index > _LayerNames.Count - 1 Then Exit For
                    LayerRow.Cells(0).Value = _LayerNames.Item(LayerRow.Index)
                    ' Each layer name is looked up in the stored name mapping, and a layer with no
                    ' entry gets an empty second cell.
                    Dim tmpVL As String() = AllSettings.LayerMappingName_Items.Find(Function(itm) itm(0) = _LayerNames.Item(LayerRow.Index))
                    If tmpVL Is Nothing Then
                        LayerRow.Cells(1).Value = ""
                    Else
                        LayerRow.Cells(1).Value = tmpVL(1)
                    End If
                Next LayerRow
            End If
            'Version SolidWorks
            If Not String.IsNullOrEmpty(_swVersion) Then swfbVersionSW.Text = CInt(_swVersion) + 1992 Else swfbVersionSW.Text = myCADStandard.mcmyCAD.Traduction2("swffOptionPDF.SWAuto.Text", "", "", "", "", "", "")
            'Parametre Picture
            UcConcatFileNameNote.TextValueWithIDCounter = AllSettings.InsertPictureNote
            ' The image and note radio buttons are set both ways; an unknown picture type leaves
            ' both unchanged.
            Select Case (AllSettings.InsertPictureType)
                Case DocPublicationTaskConfigData.enmPictureType.Picture
                    rbNote.Checked = False
                    rbImage.Checked = True
                Case DocPublicationTaskConfigData.enmPictureType.Note
                    rbNote.Checked = True
                    rbImage.Checked = False
            End Select
            ' The font object is parked in the Tag so SaveAllSettingsSW can return it unchanged.
            SettingText.Tag = AllSettings.InsertPictureNoteFont
            swfpName.Text = AllSettings.PrintToPDFName
            ' The same printer-name fallback as in SaveAllSettingsSW is applied after loading.
            If String.IsNullOrEmpty(swfpName.Text) Then swfpName.Text = "Microsoft Print to PDF"
            '----------------------------------------------------
        Catch ex As Exception
            '----------------------------------------------------
            MessageBox.Show(Me, ex.Message, "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            '----------------------------------------------------
        End Try
    End Sub
    Private Sub swftpSettings_SystemColorsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftpSettings.SystemColorsChanged

    End Sub
    ''' <summary>
    ''' Each tree node's Tag holds the index of the tab to show. Selecting the node tagged 7 also
    ''' reruns the map-source handler, so that tab reflects the current radio state.
    ''' </summary>
    Private Sub swftvSettings_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles swftvSettings.NodeMouseClick
        Dim currentNode As TreeNode = e.Node
        swftpSettings.SelectTab(CInt(currentNode.Tag))
        If currentNode.Tag = 7 Then swfrbMapSW_CheckedChanged(Nothing, Nothing)
    End Sub
    Private Sub swfcbDocumentColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfcbDocumentColor.CheckedChanged
        '----------------------------------------------------
        swfbDocumentColor.Enabled = swfcbDocumentColor.Checked
        '----------------------------------------------------
    End Sub
    ''' <summary>
    ''' Opens the colour dialog seeded with custom colours kept in XML settings under "Count" and
    ''' "Color1" to "ColorN". On OK, it stores the picked colour as the button's BackColor and saves
    ''' every custom colour back with the new count.
    ''' </summary>
    Private Sub swfbDocumentColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbDocumentColor.Click
        '----------------------------------------------------
        Try
            swfcdDocumentColor.AllowFullOpen = True
            swfcdDocumentColor.AnyColor = True
            swfcdDocumentColor.FullOpen = True

            Dim count As Integer
            Dim color As Integer
            ' The array starts with one element, so with a stored count of 0 the dialog still
            ' receives a one-entry array.
            Dim customArray(0) As Integer
            Dim i As Integer
            count = myCADStandard.mcmyCAD.GetXMLSetting("CustomColors", "Count", "0", "", "", "")
            For i = 1 To count
                color = myCADStandard.mcmyCAD.GetXMLSetting("CustomColors", "Color" & i, "16777215", "", "", "")
                ' ReDim Preserve grows the array one slot per stored colour, keeping the slots
                ' already filled.
                ReDim Preserve customArray(i - 1)
                customArray(i - 1) = color
            Next i
            swfcdDocumentColor.CustomColors = customArray
            swfcdDocumentColor.Color = swfbDocumentColor.BackColor
            If swfcdDocumentColor.ShowDialog = DialogResult.OK Then
                swfbDocumentColor.BackColor = swfcdDocumentColor.Color
                i = 0
                ' All entries the dialog reports are saved, and i ends as their number, which
                ' becomes the next Count.
                For Each value In swfcdDocumentColor.CustomColors
                    i = i + 1
                    myCADStandard.mcmyCAD.SaveXMLSetting("CustomColors", "Color" & i, value, "", "", "", "")
                Next
                myCADStandard.mcmyCAD.SaveXMLSetting("CustomColors", "Count", i, "", "", "", "")
            End If

        Catch ex As Exception

        End Try
        '----------------------------------------------------
    End Sub
    ''' <summary>
    ''' The colour mapping group box is usable only while colour mapping is checked.
    ''' </summary>
    Private Sub swfcbMapColors_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfcbMapColors.CheckedChanged
        '----------------------------------------------------
        swfgbMapColors.Enabled = swfcbMapColors.Checked
        '----------------------------------------------------
    End Sub


End Class
End Namespace

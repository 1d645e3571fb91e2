' Holds the general publication settings of a serializable task configuration: the generation
' method, which sheets and configurations to print, the export format, the output paths and many
' per-tool PDF options. The constructor fills in defaults. The other methods derive values from
' these fields: GetListFormatExport returns the export format list, GetOptionMultiSheets resolves
' the multi-sheet option through a chain of -1 fallbacks, and ConvertOptionToSettingsExportPath
' builds one or two SettingsExportPath entries. ConvertOldOptionsFormat upgrades settings stored
' in the older single-method layout into per-tool flags and resets the Office options once.
Imports DocPublication_2014.DocPublication.DocPublicationTaskConfigData.ConfigType
Imports DocPublication_2014.DocPublication.DocPublicationTaskConfigData.SheetType

Namespace DocPublication

    ''' <summary>
    ''' General options for the DocPublication task
    ''' </summary>
    <Serializable()> Partial Public Class DocPublicationTaskConfigData

        ''' <summary>
        ''' Generation methode
        ''' </summary>
        ''' <remarks></remarks>
        Public tasGenrationMethode As eTaskGenerateMethode


        ''' <summary>
        ''' Sheet to print
        ''' </summary>
        ''' <remarks></remarks>
        Public tstSheetType As SheetType
        ''' <summary>
        ''' Configuration to print
        ''' </summary>
        ''' <remarks></remarks>
        Public tcConfigType As ConfigType
        Public CloseDoc As Boolean
        ''' <summary>
        ''' Format of the output file
        ''' </summary>
        ''' <remarks></remarks>
        Public tefExportFormat As ExportFormat
        ''' <summary>
        ''' Separate each sheet in a specific file
        ''' </summary>
        ''' <remarks></remarks>
        Public SeparateSheet As Boolean
        ''' <summary>
        ''' Option for pdf with multiSheet
        ''' </summary>
        ''' <remarks></remarks>
        Public PDF_MultipleSheets As Integer

        ''' <summary>
        ''' Filename of the pdf
        ''' </summary>
        ''' <remarks></remarks>
        Public PDFFileName As String
        ''' <summary>
        ''' Directory template copied unchanged into Path_Directory of the first SettingsExportPath;
        ''' the default set in the constructor is built from |...| tokens that are not resolved
        ''' here.
        ''' </summary>
        Public PDFDirectory As String
        ''' <summary>
        ''' When not Nothing and not empty, ConvertOptionToSettingsExportPath adds a second export
        ''' path that differs from the first only by this directory.
        ''' </summary>
        Public SecondaryPDFDirectory As String

        ''' <summary>
        ''' Add the pdf file to the reference list
        ''' </summary>
        ''' <remarks></remarks>
        Public AddPastToReference As Boolean

        ''' <summary>
        ''' True maps to enmReplaceType.Replace in the export path settings, False to
        ''' enmReplaceType.None.
        ''' </summary>
        Public OverWriteOldVersion As Boolean

        ''' <summary>
        ''' Sets defaults for a new configuration, so values that are never chosen still hold usable
        ''' values.
        ''' </summary>
        Public Sub New()
            tasGenrationMethode = eTaskGenerateMethode.SolidWorks
            AddMenuEntry = False
            RunOnExplorer = False
            UpdateDataWord = False
            PDF_Monochrome_Draftsight = False
            ' -1 means "not set": GetOptionMultiSheets then falls back to a more general value
            ' instead of using this one.
            PDF_MultipleSheets = -1
            PDF_MultipleSheets_Excel = -1
            PDF_MultipleSheets_Draftsight = -1
            ' Holds one or more entries separated by "|", which GetListFormatExport splits; the
            ' default is a single PDF entry.
            StListExportSW = "PDF (*.pdf)"
            StListExporteDrawings = "HTML (*.html)"
            oOptionsSolidWorks = New SettingsSW()
            PDF_Drafsight_FormatByVAR = False
            PDF_Drafsight_Formatlength = 420
            PDF_Drafsight_FormatWidth = 297
            AddPastToReference = False
            PDF_Drafsight_Separator_MultiSheet = "-"
            Excel_Separator_MultiSheet = "-"
            PDF_AutoCAD_Traceur = "DWG To PDF.pc3"
            PDF_AutoCAD_styleSheet = "monochrome.ctb"
            PDF_DWG_ToolsConvert = ConvertDWGType.DraftSight
            PDFDirectory = "|I#absolutedirectory|\PDF"
            PDFFileName = "|I#name|"
            PowerPoint_FrameSlides = False
            PowerPoint_PrintHiddenSlides = False
            PowerPoint_IncludeMarkup = True
            PowerPoint_IncludeDocProperties = True
            PowerPoint_StructureTags = False
            PowerPoint_UseISO19005_1 = False
            PowerPoint_BitmapMissingFonts = True
            PowerPoint_FormatStandard = True
            Publisher_Quality = 1
            Publisher_IncludeDocProperties = True
            Publisher_DocStructureTags = True
            Publisher_UseISO19005_1 = False
            Publisher_BitmapMissingFonts = False
            Word_BitmapMissingFonts = True
            Word_IncludeDocProperties = True
            Word_StructureTags = True
            Word_UseISO19005_1 = False
            Word_FormatStandard = True
            Word_Bookmarks = enmWordBookmaks.none
            Visio_IncludeDocProperties = True
            Visio_DocStructureTags = True
            Visio_UseISO19005_1 = False
            Visio_IncludeDocProperties = True
            Visio_FormatStandard = True
            ' New instances count as already using the newer Office option set, so
            ' ConvertOldOptionsFormat does not reset their Office options.
            blUpdateNewOptionsOffice = True
            PDF_eDrawings_FormatByVAR = False
            PDF_eDrawings_FormatByVARMapping = False
            PDF_eDrawings_FormatWidth = CStr(420)
            PDF_eDrawings_Formatlength = CStr(297)
        End Sub

        ''' <summary>
        ''' Returns loListExportSW directly when it is set; otherwise it splits StListExportSW on
        ''' "|", so "PDF (*.pdf)|Dxf (*.dxf)" gives two entries. If StListExportSW is Nothing, Split
        ''' throws, the empty Catch swallows it, and the function returns Nothing.
        ''' </summary>
        Public Function GetListFormatExport() As List(Of String)
            Dim lstFormat As New List(Of String)
            Try
                If loListExportSW IsNot Nothing Then
                    Return loListExportSW
                End If
                lstFormat.AddRange(StListExportSW.Split("|"c))
                GetListFormatExport = lstFormat
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Resolves the multi-sheet option in two levels. The base value is PDF_MultipleSheets, or,
        ''' when that is -1, 1 if SeparateSheet is set and 2 if not. Excel and DrafSight then use
        ''' their own value unless it is -1. Example: PDF_MultipleSheets = -1, SeparateSheet = True
        ''' and PDF_MultipleSheets_Excel = -1 gives 1 for Excel; PDF_MultipleSheets_Excel = 3 gives
        ''' 3. Any other method matches no Case and returns 0.
        ''' </summary>
        Public Function GetOptionMultiSheets(ByVal omethode As eTaskGenerateMethode) As Integer
            Try
                Dim iOption As Integer
                If PDF_MultipleSheets = -1 Then
                    If SeparateSheet Then
                        iOption = 1
                    Else
                        iOption = 2
                    End If
                Else
                    iOption = PDF_MultipleSheets
                End If
                Select Case omethode
                    Case eTaskGenerateMethode.Excel
                        If PDF_MultipleSheets_Excel = -1 Then
                            Return iOption
                        End If
                        Return PDF_MultipleSheets_Excel
                    Case eTaskGenerateMethode.DrafSight
                        If PDF_MultipleSheets_Draftsight = -1 Then
                            Return iOption
                        End If
                        GetOptionMultiSheets = PDF_MultipleSheets_Draftsight
                End Select
            Catch ex As Exception
                GetOptionMultiSheets = 0
            End Try
        End Function

        ''' <summary>
        ''' Builds the primary export path from the PDF directory, file name and overwrite options,
        ''' with fixed move and filter settings. It returns a list of one entry, or of two entries
        ''' when a secondary directory is set.
        ''' </summary>
        Public Function ConvertOptionToSettingsExportPath() As List(Of SettingsExportPath)
            Dim lstSettings As New List(Of SettingsExportPath)
            Dim oSettings As New SettingsExportPath
            Try
                oSettings.AddPastToReference = AddPastToReference
                oSettings.lsVariables = tgVariables
                oSettings.Move_DirectorySubFolder = "Old"
                oSettings.Move_Type = enmMoveSuffixe.None
                oSettings.Path_SpecialChar = "-"c
                oSettings.Path_TypeSource = enmTypeFileSource.All
                oSettings.Path_TypeFormat = "*"
                oSettings.Move_CommonName = ""
                oSettings.Path_Directory = PDFDirectory
                oSettings.Path_FileName = PDFFileName
                If OverWriteOldVersion Then
                    oSettings.OverWriteOldVersion = enmReplaceType.Replace
                Else
                    oSettings.OverWriteOldVersion = enmReplaceType.None
                End If
                ' The primary entry is added before the optional clone, so callers can rely on it
                ' being at index 0.
                lstSettings.Add(oSettings)
                If SecondaryPDFDirectory IsNot Nothing AndAlso SecondaryPDFDirectory <> "" Then
                    ' Cloning copies every setting of the primary entry, so only the directory has
                    ' to be changed for the secondary entry.
                    Dim oClone As SettingsExportPath = CType(oSettings.Clone(), SettingsExportPath)
                    oClone.Path_Directory = SecondaryPDFDirectory
                    lstSettings.Add(oClone)
                End If
                ConvertOptionToSettingsExportPath = lstSettings
            Catch ex As Exception
                ' On an exception, the entries added so far are returned, so the list may hold no
                ' entry or only the primary one.
                ConvertOptionToSettingsExportPath = lstSettings
            End Try
        End Function

        ''' <summary>
        ''' Migrates settings saved in the older layout; it can be called again, because each step
        ''' marks its work as done.
        ''' </summary>
        Public Sub ConvertOldOptionsFormat()
            ' Restores the default eDrawings export entry when the stored value is Nothing or
            ' empty.
            If String.IsNullOrEmpty(StListExporteDrawings) Then
                StListExporteDrawings = "HTML (*.html)"
            End If
            ' Only a configuration with no per-tool generation flag set is treated as the old
            ' layout, which describes its single method in tasGenrationMethode.
            If Not blGenerateSW AndAlso Not blGenerateWord AndAlso Not blGenerateExcel AndAlso Not blGenerateDrafsight AndAlso Not blGenerateOffice Then
                ' -1 marks a configuration that was already migrated, so nothing is mapped a
                ' second time.
                If tasGenrationMethode = -1 Then
                    Exit Sub
                End If
                Select Case tasGenrationMethode
                    Case eTaskGenerateMethode.SolidWorks
                        blGenerateSW = True
                        ' Turns the old single ExportFormat into the matching StListExportSW
                        ' entry; for a value not listed here, the current entry is kept.
                        Select Case tefExportFormat
                            Case ExportFormat.dwg
                                StListExportSW = "Dwg (*.dwg)"
                            Case ExportFormat.dxf
                                StListExportSW = "Dxf (*.dxf)"
                            Case ExportFormat.igs
                                StListExportSW = "IGES (*.igs)"
                            Case ExportFormat.jpg
                                StListExportSW = "JPEG (*.jpg)"
                            Case ExportFormat.pdf
                                StListExportSW = "PDF (*.pdf)"
                            Case ExportFormat.tif
                                StListExportSW = "Tif (*.tif)"
                        End Select
                    ' Word and Excel both map to the combined Office flag.
                    Case eTaskGenerateMethode.Word
                        blGenerateOffice = True
                    Case eTaskGenerateMethode.Excel
                        blGenerateOffice = True
                    Case eTaskGenerateMethode.DrafSight
                        blGenerateDrafsight = True
                End Select
                ' Marks the old method field as consumed, so later calls stop at the check above.
                tasGenrationMethode = -1
            End If
            ' Runs once for configurations saved before the newer Office options: old Word or
            ' Excel flags turn on the Office flag, and every Office option gets the constructor
            ' defaults.
            If Not blUpdateNewOptionsOffice Then
                If blGenerateWord Or blGenerateExcel Then
                    blGenerateOffice = True
                End If
                PowerPoint_FrameSlides = False
                PowerPoint_PrintHiddenSlides = False
                PowerPoint_IncludeMarkup = True
                PowerPoint_IncludeDocProperties = True
                PowerPoint_StructureTags = False
                PowerPoint_UseISO19005_1 = False
                PowerPoint_BitmapMissingFonts = True
                PowerPoint_FormatStandard = True
                Publisher_Quality = 1
                Publisher_IncludeDocProperties = True
                Publisher_DocStructureTags = True
                Publisher_UseISO19005_1 = False
                Publisher_BitmapMissingFonts = False
                Word_BitmapMissingFonts = True
                Word_IncludeDocProperties = True
                Word_StructureTags = True
                Word_UseISO19005_1 = False
                Word_FormatStandard = True
                Word_Bookmarks = enmWordBookmaks.none
                Visio_IncludeDocProperties = True
                Visio_DocStructureTags = True
                Visio_UseISO19005_1 = False
                Visio_IncludeDocProperties = True
                Visio_FormatStandard = True
                ' Setting the flag keeps later calls from overwriting Office options that the user
                ' changes after the migration.
                blUpdateNewOptionsOffice = True
            End If
        End Sub

        ''' <summary>
        ''' Which part configurations to print; stored in tcConfigType.
        ''' </summary>
        <Serializable()> Public Enum ConfigType
            AllConfig = 0
            ActiveConfig = 1
            NammedConfig = 2
        End Enum

        ''' <summary>
        ''' Which tool converts DWG files to PDF; the constructor chooses DraftSight.
        ''' </summary>
        <Serializable()> Public Enum ConvertDWGType
            DraftSight = 0
            AutoCAD = 1
            none = 2
        End Enum

        ''' <summary>
        ''' Export format of the old layout, which ConvertOldOptionsFormat maps to an StListExportSW
        ''' entry.
        ''' </summary>
        <Serializable()> Public Enum ExportFormat
            pdf = 0
            tif = 1
            igs = 2
            dxf = 3
            dwg = 4
            jpg = 5
        End Enum

        ''' <summary>
        ''' Which drawing sheets to print; stored in tstSheetType.
        ''' </summary>
        <Serializable()> Public Enum SheetType
            AllSheet = 0
            LastActiveSheet = 1
            NammedSheet = 2
        End Enum

    End Class

End Namespace

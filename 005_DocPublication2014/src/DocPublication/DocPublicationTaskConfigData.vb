' Declares the rest of the DocPublication task options and the nested types that carry them. Flat
' public fields hold the legacy and per-tool options (Office, DraftSight, AutoCAD, eDrawings) that
' ConvertOldOptionsFormat and GetOptionMultiSheets read, and SettingsSW groups the SolidWorks
' export options with their own defaults. SettingsExportPath is the per-destination record built
' by ConvertOptionToSettingsExportPath. Its GetFinallyPath, GetMoveFileName and GetPatialName
' expand "|...|" templates through a FieldConverter2, replace characters illegal in paths with
' Path_SpecialChar, and log through the Standard instance. EpdmVariable is an immutable
' source/destination pair kept in tgVariables.
Imports DocPublication_2014.DocPublication.DocPublicationTaskConfigData.SettingsExportPath
Imports DocPublication_2014.DocPublication.DocPublicationTaskConfigData.SheetType

Namespace DocPublication
    Partial Public Class DocPublicationTaskConfigData
#Region "OldOptions"
        Public RunOnExplorer As Boolean = False
        Public NammedConfig As String, NammedSheet As String
        ''' <summary>
        ''' Show the option in manager
        ''' </summary>
        ''' <remarks></remarks>
        Public AddMenuEntry As Boolean, StNameMenuEntry As String
        Public TaskName As String
        ''' <summary>
        ''' Update data in word 
        ''' </summary>
        ''' <remarks></remarks>
        Public UpdateDataWord As Boolean
        Public WordExportNoMark As Boolean
        ''' <summary>
        ''' Update data in excel
        ''' </summary>
        ''' <remarks></remarks>
        Public UpdateDataExcel As Boolean
        Public RunMacroExcel As Boolean, RunMacroExcelName As String
        Public Excel_IgnoreZonePrint As Boolean
        Public GetRefVersion As Boolean, GetLocalVersion As Boolean, ForceConversionIfGetVersionError As Boolean
        ''' <summary>
        ''' The PowerPoint, Publisher, Word and Visio options below get identical defaults in the
        ''' constructor and in ConvertOldOptionsFormat, so changing one default means changing both
        ''' places.
        ''' </summary>
        Public PowerPoint_FrameSlides As Boolean
        Public PowerPoint_PrintHiddenSlides As Boolean
        Public PowerPoint_IncludeMarkup As Boolean
        ''' <summary>
        ''' Include document property
        ''' </summary>
        ''' <remarks></remarks>
        Public PowerPoint_IncludeDocProperties As Boolean
        Public PowerPoint_StructureTags As Boolean
        Public PowerPoint_UseISO19005_1 As Boolean
        Public PowerPoint_BitmapMissingFonts As Boolean
        Public PowerPoint_FormatStandard As Boolean
        Public Publisher_Quality As Integer
        Public Publisher_IncludeDocProperties As Boolean
        Public Publisher_DocStructureTags As Boolean
        Public Publisher_UseISO19005_1 As Boolean
        Public Publisher_BitmapMissingFonts As Boolean
        Public Word_BitmapMissingFonts As Boolean
        Public Word_IncludeDocProperties As Boolean
        Public Word_StructureTags As Boolean
        Public Word_UseISO19005_1 As Boolean
        Public Word_FormatStandard As Boolean
        Public Word_Bookmarks As enmWordBookmaks

        Public Visio_FormatStandard As Boolean
        Public Visio_IncludeDocProperties As Boolean
        Public Visio_DocStructureTags As Boolean
        ''' <summary>
        ''' Visio_ColorAsBlack and Visio_IncludeBackground are set neither by the constructor nor by
        ''' the Office reset, so they stay False until assigned.
        ''' </summary>
        Public Visio_ColorAsBlack As Boolean
        Public Visio_IncludeBackground As Boolean
        Public Visio_UseISO19005_1 As Boolean

#End Region

        ''' <summary>
        ''' False makes ConvertOldOptionsFormat overwrite the Office PDF options with defaults and
        ''' then set this to True; the constructor starts it True.
        ''' </summary>
        Public blUpdateNewOptionsOffice As Boolean

        ''' <summary>
        ''' ConvertOldOptionsFormat treats the legacy method as unconverted only while the SW,
        ''' Excel, Word, Office and Drafsight flags are all False; blGenerateEdrawings is not part
        ''' of that test.
        ''' </summary>
        Public blGenerateSW As Boolean
        Public blGenerateExcel As Boolean
        Public blGenerateWord As Boolean
        Public blGenerateOffice As Boolean
        Public blGenerateEdrawings As Boolean
        Public blGenerateDrafsight As Boolean

        ''' <summary>
        ''' A "|"-separated list of export format labels such as "PDF (*.pdf)", split by
        ''' GetListFormatExport when loListExportSW is Nothing.
        ''' </summary>
        Public StListExportSW As String
        ''' <summary>
        ''' Defaults to "HTML (*.html)", and ConvertOldOptionsFormat restores that value when the
        ''' field is empty or Nothing.
        ''' </summary>
        Public StListExporteDrawings As String
        Private _loListExportSW As List(Of String)
        ''' <summary>
        ''' When not Nothing, GetListFormatExport returns this very list instance and ignores
        ''' StListExportSW.
        ''' </summary>
        Public Property loListExportSW As List(Of String)
            Get
                Return _loListExportSW
            End Get
            Set(value As List(Of String))
                _loListExportSW = value
            End Set
        End Property
        Public SWOptions As Dictionary(Of String, IO.Stream)
        Public StListExportDrafsight As String

        ''' <summary>
        ''' Created by the DocPublicationTaskConfigData constructor, so a new task carries the
        ''' SettingsSW defaults.
        ''' </summary>
        Public oOptionsSolidWorks As SettingsSW

        ''' <summary>
        ''' SolidWorks-side export options. Only the properties set in its constructor have
        ''' non-default values; the others start at False, 0 or Nothing.
        ''' </summary>
        <Serializable()> Public Class SettingsSW

            Public Property General_ZoomAll As Boolean
            Public Property General_Orientation As Int16
            Public Property General_ChangeColor As Boolean
            Public Property General_Color As System.Drawing.Color
            Public Property General_CheckSWResponse As Boolean
            Public Property General_CheckSWReponseTime As Integer
            Public Property General_UseTempo As Boolean
            Public Property General_Tempo As Int16
            Public Property General_TempoMo As Int16
            ''' <summary>
            ''' Rebuild document before treatment
            ''' </summary>
            ''' <remarks></remarks>
            Public Property General_Rebuild As Boolean
            ''' <summary>
            ''' Open output document for treatment with Full Screen
            ''' </summary>
            ''' <remarks></remarks>
            Public Property General_OpenFullScreen As Boolean
            ''' <summary>
            ''' Open Output Drawings in Detailing mode
            ''' </summary>
            ''' <remarks></remarks>
            Public Property General_OpenDrawingDetailing As Boolean
            Public Property General_SaveBeforeTraitment As Boolean
            Public Property General_RestartSW As Boolean
            Public Property General_RestartSWEvry As Int16
            'Generation Location
            Public Property Location_InSameFolder As Boolean
            Public Property Location_SpecifiedFolder As String
            Public Property Location_CreateTree As Boolean
            Public Property Location_CreateTreeRootFolder As String
            Public Property Location_CreateFolderForEachDoc As Boolean
            Public Property Location_CreateFolderForEachFormat As Boolean
            Public Property Location_NotOverwriteFile As Boolean
            'Import option
            Public Property Import_CreatedPartInAssembly As Boolean
            Public Property Import_PathAssembly As String
            Public Property Import_ForceUnitsDXF As Boolean
            Public Property Import_UnitsDXF As Int16
            'Export option
            Public Property Export_FileForEachConfiguration As Boolean
            Public Property Export_DeleteInactiveConfigurations As Boolean
            Public Property Export_DeplaceProperties As Boolean
            Public Property Export_LastConfigurationName As String
            Public Property Export_NameSheetWithoutItem As Boolean
            'eDrawings options
            Public Property eDrawing_DrawingsAllSheets As Boolean
            Public Property eDrawing_AllConfigurations As Boolean
            'PDF
            Public Property PDF_CreatePDF3D As Boolean
            ''' <summary>
            ''' The multi-sheet modes here are Single. The constructor sets PDF and DXF to 2 and
            ''' pictures to 0, and TIF is left at 0.
            ''' </summary>
            Public Property PDF_MultipleSheets As Single


            Public Property Picture_MultipleSheets As Single
            Public Property TIF_MultipleSheets As Single
            'DXF/DWG
            Public Property DXFDraw_MapColors As Boolean
            Public Property DXFDraw_ExpandBloc As Boolean
            Public Property DXFDraw_ColorNote As Boolean
            Public Property DXFDraw_MultipleSheets As Single
            'DXF/DWG Folded Pattern
            Public Property DXFFolded_AllBodiesInSingleFile As Boolean
            Public Property DXFFolded_EntityGeometry As Boolean
            Public Property DXFFolded_HidenEdges As Boolean
            Public Property DXFFolded_BendLines As Boolean
            Public Property DXFFolded_Sketches As Boolean
            Public Property DXFFolded_Libraries As Boolean
            Public Property DXFFolded_FormingTools As Boolean
            Public Property DXFFolded_BoundingBox As Boolean

            Public Property DXFMapColors_Items As List(Of String)
            'Insert Pciture
            Public Property InsertPicture As Boolean

            Public Property InsertPictureNote As String
            Public Property InsertPictureNoteFont As System.Drawing.Font
            Public Property InsertPictureType As enmPictureType

            Public Property InsertImageOnSheet As Boolean
            Public Property InsertImageOnSheetNumber As Integer
            Public Property InsertImageAllSheets As Boolean
            Public Property InsertImagePathName As String
            Public Property InsertImageID As Integer
            Public Property InsertImageFolderID As Integer
            Public Property InsertImageWidth As Integer
            Public Property InsertImageHeight As Integer
            Public Property InsertImageTop As Integer
            Public Property InsertImageLeft As Integer
            Public Property InsertImageRadio As Boolean
            Public Property InsertImageRotate As Integer
            Public Property InsertImagePosition As enmPosition
            'Export config
            Public Property Export_TypeConfig As Integer
            Public Property Export_ConfigName As String
            Public Property Separator_MultiSheet As String
            Public Property GenerateByVarePDM As Boolean
            'Layer Generate
            Public Property GenerateByLayer As Boolean
            Public Property NoPrintLayer As Boolean
            Public Property LayerMappingVar_Items As List(Of String())
            Public Property LayerMappingName_Items As List(Of String())
            Public Property LayerSW_Items As List(Of String)
            'Config all
            Public Property VersionSWUsed As String
            Public Property PDF_SheetsName As String
            Public Property DXFDraw_SheetsName As String
            Public Property Picture_SheetsName As String
            Public Property TIF_SheetsName As String
            Public Property General_IdSheetConfig As Single
            Public Property PrintToPDFName As String

            ''' <summary>
            ''' MemberwiseClone makes a shallow copy: value properties such as the Color are copied,
            ''' but the lists and the Font refer to the same objects as the source.
            ''' </summary>
            Public Function clone() As SettingsSW
                clone = MemberwiseClone()
            End Function

            ''' <summary>
            ''' Besides fixed numbers for orientation, tempo and response time, the image defaults
            ''' are a 50 x 20 size at 100,100 with InsertImageAllSheets True and sheet number 1.
            ''' </summary>
            Public Sub New()
                General_OpenDrawingDetailing = False
                General_Rebuild = True
                General_Orientation = 7
                General_ZoomAll = True
                General_OpenFullScreen = False
                InsertPicture = False
                InsertImageOnSheet = False
                InsertImageOnSheetNumber = 1
                InsertImageAllSheets = True
                InsertImagePathName = ""
                InsertImageWidth = 50
                InsertImageHeight = 20
                InsertImageTop = 100
                InsertImageLeft = 100
                InsertImageRadio = True
                InsertImageRotate = 0
                DXFDraw_MultipleSheets = 2
                Picture_MultipleSheets = 0
                PDF_MultipleSheets = 2
                Export_TypeConfig = 0
                Export_ConfigName = ""
                General_Tempo = 30
                Separator_MultiSheet = "-"
                GenerateByVarePDM = True
                General_CheckSWReponseTime = 30
                General_TempoMo = 10
            End Sub
        End Class

        ''' <summary>
        ''' -1 (the constructor default) makes GetOptionMultiSheets use the general setting; any
        ''' other value wins for that tool.
        ''' </summary>
        Public PDF_MultipleSheets_Excel As Integer
        Public PDF_MultipleSheets_Draftsight As Integer
        Public PDF_Drafsight_NoExportModel As Boolean
        Public PDF_Monochrome_Draftsight As Boolean

        ''' <summary>
        ''' DraftSight PDF page size as integers; the constructor sets width 297 and length 420.
        ''' </summary>
        Public PDF_Drafsight_FormatWidth As Integer
        Public PDF_Drafsight_Formatlength As Integer
        Public PDF_Drafsight_FormatByVAR As Boolean
        Public PDF_Drafsight_FormatAuto As Boolean
        Public PDF_Drafsight_FormatByVARMapping As Boolean
        Public PDF_Drafsight_VARFFormatWidth As String
        Public PDF_Drafsight_VARFFormatlength As String
        Public PDF_Drafsight_Separator_MultiSheet As String


        Public PDF_Drafsight_MappingFormat As IO.Stream
        Public PDF_Drafsight_MappingFormatPrecision As Integer
        Public PDF_Drafsight_VARFMappingFormat As String
        Public PDF_Drafsight_MappingFormatAutoDefault As String

        Public PDF_Drafsight_InsertPicture As Boolean
        Public PDF_Drafsight_InsertImagePathName As String
        Public PDF_Drafsight_InsertImageID As Integer
        Public PDF_Drafsight_InsertImageFolderID As Integer
        Public PDF_Drafsight_InsertImageX As Integer
        Public PDF_Drafsight_InsertImageY As Integer
        Public PDF_Drafsight_InsertImageRadio As Integer
        Public PDF_Drafsight_InsertImageRotate As Integer

        Public PDF_Drafsight_Version As Integer
        Public PDF_Drafsight_TraceurName As String
        Public PDF_Drafsight_UsedTraceurStyle As Boolean
        Public PDF_Drafsight_UsedLayerPDF As Boolean
        Public PDF_Drafsight_UsedPPP As Boolean
        Public PDF_Drafsight_PPPValue As Integer
        Public PDF_Drafsight_MarginB As Double
        Public PDF_Drafsight_MarginH As Double
        Public PDF_Drafsight_MarginG As Double
        Public PDF_Drafsight_MarginD As Double
        ''' <summary>
        ''' The constructor defaults these to the "DWG To PDF.pc3" plotter and the "monochrome.ctb"
        ''' style sheet.
        ''' </summary>
        Public PDF_AutoCAD_Traceur As String
        Public PDF_AutoCAD_styleSheet As String
        Public PDF_DWG_ToolsConvert As ConvertDWGType
        Public Excel_Separator_MultiSheet As String
        Public Excel_UseTempo As Boolean
        Public Excel_Tempo As Short

        Public lstExportPath As List(Of SettingsExportPath)

        Public PDF_eDrawings_FormatByVAR As Boolean
        Public PDF_eDrawings_FormatByVARMapping As Boolean
        Public PDF_eDrawings_VARFMappingFormat As String
        Public PDF_eDrawings_MappingFormat As IO.Stream
        Public PDF_eDrawings_VARFFormatWidth As String
        Public PDF_eDrawings_VARFFormatlength As String
        ''' <summary>
        ''' The eDrawings page size is kept as strings, set from CStr(420) and CStr(297) in the
        ''' constructor, unlike the Integer DraftSight size.
        ''' </summary>
        Public PDF_eDrawings_FormatWidth As String
        Public PDF_eDrawings_Formatlength As String
        Public PDF_eDrawings_MappingFormatAutoDefault As String

        ''' <summary>
        ''' One output destination. Its property initializers are defaults for standalone use;
        ''' ConvertOptionToSettingsExportPath overwrites most of them, e.g. Move_Type becomes None
        ''' and Move_CommonName becomes empty.
        ''' </summary>
        <Serializable()> Public Class SettingsExportPath
            Implements ICloneable
            Public Property Path_FileName As String = "|I#name|"
            Public Property Path_Directory As String = "|I#absolutedirectory|\PDF"
            Public Property Path_TypeSource As enmTypeFileSource = enmTypeFileSource.All
            Public Property Path_TypeFormat As String = "*"
            Public Property Path_SpecialChar As Char = "-"
            Public Property AddPastToReference As Boolean = False
            Public Property Used3DPastToReference As Boolean
            Public Property OverWriteOldVersion As enmReplaceType = enmReplaceType.None
            Public Property Move_DirectorySubFolder As String = "Old"
            Public Property Move_Type As enmMoveSuffixe = enmMoveSuffixe.NumberFile
            Public Property Move_CommonName As String = "|I#name|"
            Public Property CommentCheckIn As String
            Public Property lsVariables As List(Of DocPublicationTaskConfigData.EpdmVariable) = New List(Of DocPublicationTaskConfigData.EpdmVariable)
            ''' <summary>
            ''' In GetFinallyPath only Minuscule lower-cases the extension; every other value
            ''' upper-cases it.
            ''' </summary>
            Public Property Path_FormatExtension As enmFormatExtension = enmFormatExtension.Majuscule

            ''' <summary>
            ''' Builds the full output file name. The directory and file templates are expanded,
            ''' cleaned of illegal characters and normalised, then the suffix and extension are
            ''' appended. If any step throws, for example GetFullPath rejecting the path, the error
            ''' is logged and "" is returned. When a configuration or sheet name is given, it also
            ''' sets Configuration and GetDocIFnotValueConfig on edmFieldSource as a side effect.
            ''' </summary>
            Public Function GetFinallyPath(ByVal edmFieldSource As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, ByVal stExtension As String, ByVal stsuffixe As String, ByVal stConfigSheet As String, ByVal myPDMStandard As myPDMStandard2013.Standard, ByVal Separator_MultiSheet As String) As String
                Try
                    If stConfigSheet <> "" Then
                        edmFieldSource.Configuration = stConfigSheet
                        edmFieldSource.GetDocIFnotValueConfig = True
                        ' When the file name already holds the configuration token, a suffix that
                        ' is just the separator plus that name is dropped so it is not repeated.
                        ' With "-" and "Default", the suffix "-Default" becomes "".
                        If Path_FileName.Contains("|I#configuration|") Then
                            If stsuffixe = Separator_MultiSheet & stConfigSheet Then
                                stsuffixe = ""
                            End If
                        End If
                    End If
                    Dim stpath As String
                    Dim stNameFile As String
                    Dim stReturn As String
                    Dim oneExportFormat As String
                    '----Traite l'extension
                    If stExtension.ToLower = "sldprt" Or stExtension.ToLower = "sldasm" Or stExtension.ToLower = "slddrw" Then
                        Dim stExtFile As String
                        stExtFile = edmFieldSource.getFieldValue("|I#fileextension|")
                        If stExtension.ToLower = stExtFile.ToLower Then
                            stExtension = stExtFile
                        End If
                    End If
                    If Path_FormatExtension = DocPublicationTaskConfigData.enmFormatExtension.Minuscule Then
                        stExtension = stExtension.ToLower
                    Else
                        stExtension = stExtension.ToUpper
                    End If
                    ' Each |token| (pipe, any non-pipe text, pipe) is replaced by what
                    ' edmFieldSource.matchEvaluatorFunction returns for it. Text outside the pipes
                    ' stays, so "|I#absolutedirectory|\PDF" keeps "\PDF".
                    stpath = Text.RegularExpressions.Regex.Replace(Path_Directory, "[|]{1}([^|]*)[|]{1}", AddressOf edmFieldSource.matchEvaluatorFunction)
                    stNameFile = Text.RegularExpressions.Regex.Replace(Path_FileName, "[|]{1}([^|]*)[|]{1}", AddressOf edmFieldSource.matchEvaluatorFunction)
                    Dim UseCheckExistLastFolder As Boolean
                    ' A trailing "*" requests matching an existing folder later; Replace removes
                    ' every "*" in the path, not only the last one.
                    If stpath.EndsWith("*") Then
                        UseCheckExistLastFolder = True
                        stpath = stpath.Replace("*", "")
                    Else
                        UseCheckExistLastFolder = False
                    End If
                    '-----Traitement des données de sortie
                    If stpath <> myPDMStandard.mcIO.RemoveProhibitedCharacters(stpath, Path_SpecialChar, "/*?""""<>|") Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg053") & stpath)
                        stpath = myPDMStandard.mcIO.RemoveProhibitedCharacters(stpath, Path_SpecialChar, "/*?""""<>|")
                    End If
                    ' GetFullPath makes the path absolute; a relative template resolves against
                    ' the process's current directory.
                    stpath = System.IO.Path.GetFullPath(stpath)
                    If UseCheckExistLastFolder Then
                        Try
                            ' Searches the parent folder for the first subfolder, in
                            ' GetDirectories order, whose full path contains the resolved one. For
                            ' example "C:\Out\Job12" can resolve to "C:\Out\Job12 Rev B". Errors
                            ' are logged and leave the path unchanged.
                            Dim ststPath As String = System.IO.Path.GetDirectoryName(stpath)
                            If System.IO.Directory.Exists(ststPath) Then
                                Dim stAllpath As String() = System.IO.Directory.GetDirectories(ststPath)
                                For Each onestPath As String In stAllpath
                                    If onestPath.Contains(System.IO.Path.GetDirectoryName(stpath & "\")) Then
                                        stpath = onestPath
                                        Exit For
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                            myPDMStandard.myCAD_WriteInLog("CheckExistLastFolder ->" & ex.Message)
                        End Try
                    End If
                    ' The file name also loses "\" and ":", so expanded tokens cannot add folders
                    ' to it.
                    If stNameFile <> myPDMStandard.mcIO.RemoveProhibitedCharacters(stNameFile, Path_SpecialChar, "\/:*?""""<>|") Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg054") & " " & stNameFile)
                        stNameFile = myPDMStandard.mcIO.RemoveProhibitedCharacters(stNameFile, Path_SpecialChar, "\/:*?""""<>|")
                    End If
                    '-------Traite le path
                    stReturn = ""
                    ' Rejoining only the non-blank segments collapses doubled and trailing
                    ' separators: "C:\Out\\PDF\" becomes "C:\Out\PDF". This drops the leading "\\"
                    ' of a UNC path, so the next step puts it back.
                    For Each onepath As String In stpath.Split("\")
                        If onepath.Trim <> "" Then
                            If stReturn = "" Then
                                stReturn = onepath
                            Else
                                stReturn = stReturn & "\" & onepath
                            End If
                        End If
                    Next
                    If stpath.StartsWith("\\") Then
                        stpath = "\\" & stReturn
                    Else
                        stpath = stReturn
                    End If
                    ' Example: directory "C:\Out\PDF", name "P100", suffix "-Sheet2" and extension
                    ' "PDF" give "C:\Out\PDF\P100-Sheet2.PDF". The suffix is cleaned like a file
                    ' name before use.
                    oneExportFormat = System.IO.Path.Combine(stpath, stNameFile)
                    If stsuffixe <> "" Then
                        stsuffixe = myPDMStandard.mcIO.RemoveProhibitedCharacters(stsuffixe, Path_SpecialChar, "\/:*?""""<>|")
                        oneExportFormat = System.IO.Path.GetFullPath(oneExportFormat) & stsuffixe & "." & stExtension
                    Else
                        oneExportFormat = System.IO.Path.GetFullPath(oneExportFormat) & "." & stExtension
                    End If
                    '-----return
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg120") & oneExportFormat)
                    GetFinallyPath = oneExportFormat
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg056") & ex.Message)
                    GetFinallyPath = ""
                End Try
            End Function

            ''' <summary>
            ''' Name for a moved file: Move_CommonName is expanded and cleaned, then followed by
            ''' stExtension exactly as passed, with no dot added. If the expansion comes out empty,
            ''' the source file's own name is returned instead. On an exception the error is logged
            ''' and "" is returned.
            ''' </summary>
            Public Function GetMoveFileName(ByVal edmFieldSource As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, ByVal stExtension As String, ByVal myPDMStandard As myPDMStandard2013.Standard) As String
                Dim stNameFile As String
                Try
                    stNameFile = Text.RegularExpressions.Regex.Replace(Move_CommonName, "[|]{1}([^|]*)[|]{1}", AddressOf edmFieldSource.matchEvaluatorFunction)
                    If stNameFile <> myPDMStandard.mcIO.RemoveProhibitedCharacters(stNameFile, Path_SpecialChar, "\/:*?""""<>|") Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg054") & " " & stNameFile)
                        stNameFile = myPDMStandard.mcIO.RemoveProhibitedCharacters(stNameFile, Path_SpecialChar, "\/:*?""""<>|")
                    End If
                    If stNameFile = "" Then
                        GetMoveFileName = edmFieldSource.File.Name
                    Else
                        GetMoveFileName = stNameFile & stExtension
                    End If
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg056") & ex.Message)
                    GetMoveFileName = ""
                End Try
            End Function

            ''' <summary>
            ''' Same expansion and cleaning of Move_CommonName as GetMoveFileName, but with no
            ''' extension and no fallback, so the result may be "".
            ''' </summary>
            Public Function GetPatialName(ByVal edmFieldSource As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, ByVal myPDMStandard As myPDMStandard2013.Standard) As String
                Dim stNameFile As String
                Try
                    stNameFile = Text.RegularExpressions.Regex.Replace(Move_CommonName, "[|]{1}([^|]*)[|]{1}", AddressOf edmFieldSource.matchEvaluatorFunction)
                    If stNameFile <> myPDMStandard.mcIO.RemoveProhibitedCharacters(stNameFile, Path_SpecialChar, "\/:*?""""<>|") Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg054") & " " & stNameFile)
                        stNameFile = myPDMStandard.mcIO.RemoveProhibitedCharacters(stNameFile, Path_SpecialChar, "\/:*?""""<>|")
                    End If
                    GetPatialName = stNameFile
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg056") & ex.Message)
                    GetPatialName = ""
                End Try
            End Function

            ''' <summary>
            ''' Shallow copy: the clone shares the lsVariables list with its source, so both entries
            ''' built by ConvertOptionToSettingsExportPath refer to one variable list.
            ''' </summary>
            Public Function Clone() As Object Implements System.ICloneable.Clone
                Clone = Me.MemberwiseClone
            End Function

        End Class


        ''' <summary>
        ''' An immutable pair of strings fixed at construction; only the getters expose them.
        ''' </summary>
        <Serializable()> Public Class EpdmVariable

            Private _ssSource As String
            Private _ssDestination As String

            Public ReadOnly Property Source As String
                Get
                    Return _ssSource
                End Get
            End Property
            Public ReadOnly Property Destination As String
                Get
                    Return _ssDestination
                End Get
            End Property

            Public Sub New(ByVal v_ssSource As String, ByVal v_ssDestination As String)
                _ssSource = v_ssSource
                _ssDestination = v_ssDestination
            End Sub

        End Class

        ''' <summary>
        ''' Starts as an empty list; ConvertOptionToSettingsExportPath assigns this same list to
        ''' each SettingsExportPath it builds.
        ''' </summary>
        Public tgVariables As List(Of EpdmVariable) = New List(Of EpdmVariable)

        ''' <summary>
        ''' Source file kinds; All is the value used by ConvertOptionToSettingsExportPath and by the
        ''' SettingsExportPath default.
        ''' </summary>
        <Serializable()> Public Enum enmTypeFileSource
            All
            SolidWorks
            Excel
            Word
            DWG_DXF
            PowerPoint
            Publisher
            Visio
            eDrawings
        End Enum
        ''' <summary>
        ''' Overwrite is an alias of None (both 0), so the two compare equal and serialize the same
        ''' way.
        ''' </summary>
        <Serializable()> Public Enum enmReplaceType
            None
            Replace
            Move
            Delete
            Overwrite = None
        End Enum
        <Serializable()> Public Enum enmFormatExtension
            Majuscule
            Minuscule
        End Enum
        <Serializable()> Public Enum enmMoveSuffixe
            None
            Var
            NumberFile
        End Enum

        ''' <summary>
        ''' none is the Word_Bookmarks value set by both the constructor and the Office reset.
        ''' </summary>
        <Serializable()> Public Enum enmWordBookmaks
            none
            Title
            Word
        End Enum
        <Serializable()> Public Enum enmPictureType
            Picture
            Note
        End Enum
        ''' <summary>
        ''' Type of SettingsW's InsertImagePosition, which its constructor does not set, so it
        ''' starts at OrigineSheet.
        ''' </summary>
        <Serializable()> Public Enum enmPosition
            OrigineSheet
            Center
            RightDown
        End Enum
    End Class

End Namespace

' Stand-in for the CAD program's constants: the enumerations the project's code names.
' Values the code implies are kept (template type 16 is "in context", load and save errors
' are bit flags); the others are numbered in order. User preferences named here start at 1000,
' clear of the numbers the code passes directly.
Namespace SolidWorks.Interop.swconst

    Public Enum swDocumentTypes_e
        swDocNONE = 0
        swDocPART = 1
        swDocASSEMBLY = 2
        swDocDRAWING = 3
        swDocIMPORTED_PART = 4
        swDocIMPORTED_ASSEMBLY = 5
    End Enum

    Public Enum swDocTemplateTypes_e
        swDocTemplateTypeNONE = 0
        swDocTemplateTypePART = 1
        swDocTemplateTypeASSEMBLY = 2
        swDocTemplateTypeDRAWING = 3
        swDocTemplateTypeInContext = 16
    End Enum

    Public Enum swDwgPaperSizes_e
        swDwgPaperAsize = 0
        swDwgPaperAsizeVertical = 1
        swDwgPaperBsize = 2
        swDwgPaperCsize = 3
        swDwgPaperDsize = 4
        swDwgPaperEsize = 5
        swDwgPaperA4size = 6
        swDwgPaperA4sizeVertical = 7
        swDwgPaperA3size = 8
        swDwgPaperA2size = 9
        swDwgPaperA1size = 10
        swDwgPaperA0size = 11
        swDwgPapersUserDefined = 12
    End Enum

    Public Enum swPageSetupOrientation_e
        swPageSetupOrient_Portrait = 1
        swPageSetupOrient_Landscape = 2
    End Enum

    ''' <summary>
    ''' Text, Date and YesOrNo are numbered in order here, but the real library gives them other
    ''' values. Code may compare these members by name, but it can't rely on stored raw integers
    ''' from the real program matching.
    ''' </summary>
    Public Enum swCustomInfoType_e
        swCustomInfoUnknown = 0
        swCustomInfoText = 1
        swCustomInfoDate = 2
        swCustomInfoNumber = 3
        swCustomInfoYesOrNo = 4
    End Enum

    <Flags>
    Public Enum swFileLoadError_e
        swGenericError = 1
        swFileNotFoundError = 2
        swInvalidFileTypeError = 4
        swFutureVersion = 8
    End Enum

    <Flags>
    Public Enum swFileLoadWarning_e
        swFileLoadWarning_AlreadyOpen = 1
        swFileLoadWarning_ReadOnly = 2
    End Enum

    <Flags>
    Public Enum swFileSaveError_e
        swGenericSaveError = 1
        swReadOnlySaveError = 2
        swFileNameEmpty = 4
    End Enum

    <Flags>
    Public Enum swFileSaveWarning_e
        swFileSaveWarning_RebuildError = 1
    End Enum

    <Flags>
    Public Enum swOpenDocOptions_e
        swOpenDocOptions_Silent = 1
        swOpenDocOptions_ReadOnly = 2
        swOpenDocOptions_ViewOnly = 4
    End Enum

    <Flags>
    Public Enum swSaveAsOptions_e
        swSaveAsOptions_Silent = 1
        swSaveAsOptions_Copy = 2
        swSaveAsOptions_SaveReferenced = 4
    End Enum

    Public Enum swRebuildOptions_e
        swRebuildAll = 1
        swCurrentSheetDisp = 2
    End Enum

    Public Enum swFeatureSuppressionAction_e
        swSuppressFeature = 0
        swUnSuppressFeature = 1
    End Enum

    Public Enum swInConfigurationOpts_e
        swConfigPropertySuppressFeatures = 0
        swThisConfiguration = 1
        swAllConfiguration = 2
    End Enum

    Public Enum swInsertOptions_e
        swInsertOption_MoveToEnd = 1
        swInsertOption_BeforeSelectedSheet = 2
    End Enum

    Public Enum swRenameOptions_e
        swRenameOption_Yes = 1
        swRenameOption_No = 2
    End Enum

    Public Enum swRevisionTableMultipleSheetStyle_e
        swRevisionTable_Independent = 1
        swRevisionTable_SeeSheet1 = 2
    End Enum

    Public Enum swSMBendState_e
        swSMBendStateNone = 0
        swSMBendStateSharps = 1
        swSMBendStateFlattened = 2
        swSMBendStateFolded = 3
    End Enum

    Public Enum swSketchSegments_e
        swSketchLINE = 0
        swSketchARC = 1
        swSketchELLIPSE = 2
        swSketchSPLINE = 3
        swSketchTEXT = 4
        swSketchPARABOLA = 5
    End Enum

    ''' <summary>
    ''' The real library numbers these surface types in the four-thousands, not 0 and 1. A raw
    ''' surface-type integer from the real program therefore won't match these members.
    ''' </summary>
    Public Enum swSurfaceTypes_e
        PLANE_TYPE = 0
        CYLINDER_TYPE = 1
    End Enum

    Public Enum swVrmlOutputVersion_e
        swVrmlOutputVersion_01 = 0
        swVrmlOutputVersion_02 = 1
    End Enum

    Public Enum swLengthUnit_e
        swMM = 0
        swCM = 1
        swMETER = 2
        swINCHES = 3
        swFEET = 4
    End Enum

    Public Enum swSTLQuality_e
        swSTLQuality_Coarse = 0
        swSTLQuality_Fine = 1
        swSTLQuality_Custom = 2
    End Enum

    Public Enum swDxfFormat_e
        swDxfFormat_R12 = 0
        swDxfFormat_R13 = 1
        swDxfFormat_R14 = 2
        swDxfFormat_R2000 = 3
    End Enum

    Public Enum swDxfMultisheet_e
        swDxfActiveSheetOnly = 0
        swDxfMultiSheet = 1
        swDxfSeparateSheets = 2
    End Enum

    Public Enum swTiffImageType_e
        swTiffImageBlackAndWhite = 0
        swTiffImageRGB = 1
    End Enum

    Public Enum swTiffCompressionScheme_e
        swTiffUncompressed = 0
        swTiffPackbitsCompression = 1
        swTiffGroup4Compression = 2
    End Enum

    Public Enum sw3DPDFAccuracy_e
        sw3DPDFAccuracy_Low = 0
        sw3DPDFAccuracy_Medium = 1
        sw3DPDFAccuracy_High = 2
    End Enum

    Public Enum swAcisOutputGeometryPreference_e
        swAcisOutputAsSolidAndSurface = 0
        swAcisOutputAsWireframe = 1
    End Enum

    Public Enum swAcisOutputVersion_e
        swAcisOutputVersion_Default = 0
    End Enum

    Public Enum swParasolidOutputVersion_e
        swParasolidOutputVersion_Default = 0
    End Enum

    Public Enum swIFCExportSaveType_e
        swIFC2x3 = 0
        swIFC4 = 1
    End Enum

    Public Enum swIGESCurveRepresentation_e
        swIGESCurveAsSplines = 0
        swIGESCurveAsParametric = 1
    End Enum

    Public Enum swIGESPreferredSystem_e
        swIGESStandard = 0
    End Enum

    Public Enum swIGESRepresentation_e
        swIGESSurfaces = 0
        swIGESSolids = 1
        swIGESWireframe = 2
    End Enum

    <Flags>
    Public Enum swOpenDoc6_OpenFlagsa_e
        swOpenDocOptions_Silent = 1
        swOpenDocOptions_ReadOnly = 2
    End Enum

    Public Enum swFeatureError_e
        swFeatureErrorNone = 0
        swFeatureErrorFilletNoFace = 1
        swFeatureErrorFilletNoEdge = 2
        swFeatureErrorFilletNoLoop = 3
        swFeatureErrorFilletRadiusTooBig = 4
        swFeatureErrorFilletModelGeometry = 5
        swFeatureErrorFilletRadiusTooBig2 = 6
        swFeatureErrorFilletRadiusTooSmall = 7
        swFeatureErrorFilletCannotExtend = 8
        swFeatureErrorFilletInvalidRadius = 9
        swFeatureErrorFilletRadiusEliminateElement = 10
        swFeatureErrorExtrusionNoEndFound = 11
        swFeatureErrorExtrusionDisjoint = 12
        swFeatureErrorExtrusionBadGeometricConditions = 13
        swFeatureErrorExtrusionBossContourInvalid = 14
        swFeatureErrorExtrusionCutContourInvalid = 15
        swFeatureErrorExtrusionOpenCutContourInvalid = 16
        swFeatureErrorExtrusionBossContourOpenAndClosed = 17
        swFeatureErrorExtrusionCutContourOpenAndClosed = 18
        swFeatureErrorMateIlldefined = 19
        swFeatureErrorMateEntityNotLinear = 20
        swFeatureErrorMateInvalidEdge = 21
        swFeatureErrorMateInvalidFace = 22
        swFeatureErrorMateFailedCreatingSurface = 23
        swFeatureErrorMateEntityFailed = 24
        swFeatureErrorMateDanglingGeometry = 25
        swFeatureErrorMateOverdefined = 26
        swFeatureErrorMateUnknownTangent = 27
        swFeatureErrorMateBroken = 28
        swFeatureErrorFeatureObsolete = 29
        swFeatureErrorFeatureDeprecated = 30
    End Enum

    Public Enum swRunMacroError_e
        swRunMacroError_InvalidArg = 0
        swRunMacroError_MacrosAreDisabled = 1
        swRunMacroError_NotInDesignMode = 2
        swRunMacroError_OnlyCodeModules = 3
        swRunMacroError_OutOfMemory = 4
        swRunMacroError_InvalidProcname = 5
        swRunMacroError_InvalidPropertyType = 6
        swRunMacroError_SuborfuncExpected = 7
        swRunMacroError_BadParmCount = 8
        swRunMacroError_BadVarType = 9
        swRunMacroError_UserInterrupt = 10
        swRunMacroError_Exception = 11
        swRunMacroError_Overflow = 12
        swRunMacroError_TypeMismatch = 13
        swRunMacroError_ParmNotOptional = 14
        swRunMacroError_UnknownLcid = 15
        swRunMacroError_Busy = 16
        swRunMacroError_ConnectionTerminated = 17
        swRunMacroError_CallRejected = 18
        swRunMacroError_CallFailed = 19
        swRunMacroError_Zombied = 20
        swRunMacroError_Invalidindex = 21
        swRunMacroError_NoPermission = 22
        swRunMacroError_Reverted = 23
        swRunMacroError_TooManyOpenFiles = 24
        swRunMacroError_DiskError = 25
        swRunMacroError_CantSave = 26
        swRunMacroError_OpenFileFailed = 27
    End Enum

    Public Enum swUserPreferenceToggle_e
        swAmfCompressFile = 1000
        swAmfIncludeColors = 1001
        swAmfIncludeMaterials = 1002
        swDXFDontShowMap = 1003
        swDXFEnableMap = 1004
        swDXFHighQuality13 = 1005
        swDxfEnableEndpointMerge = 1006
        swDxfSheetToPaperSpace = 1007
        swDxfSplinesAsSplines = 1008
        swEDrawingsAllowExportSTL = 1009
        swEDrawingsIncludeLayers = 1010
        swEDrawingsOkayToMeasure = 1011
        swEDrawingsRecalculateMotionStudy = 1012
        swEDrawingsSaveBOM = 1013
        swEDrawingsSaveEachOrLastMotionStudies = 1014
        swEDrawingsSaveMotionStudies = 1015
        swEDrawingsSaveShadedData = 1016
        swExport3mfIncludeAppearances = 1017
        swExport3mfIncludeDecals = 1018
        swExport3mfIncludeMaterials = 1019
        swSATExportFaceEdgeProps = 1020
        swSATExportMultLumpsToSingleBody = 1021
        swSATExportSplitPeriodic = 1022
        swTiffPrintScaleToFit = 1023
    End Enum

    Public Enum swUserPreferenceIntegerValue_e
        swAcisOutputGeometryPreference = 1000
        swAcisOutputUnits = 1001
        swAcisOutputVersion = 1002
        swDxfMultiSheetOption = 1003
        swDxfOutputFonts = 1004
        swDxfOutputLineStyles = 1005
        swDxfOutputNoScale = 1006
        swDxfVersion = 1007
        swExport3mfUnits = 1008
        swSTLQuality = 1009
        swTiffCompressionScheme = 1010
        swTiffImageType = 1011
        swTiffPrintDPI = 1012
        swTiffPrintPaperSize = 1013
        swTiffPrintScaleFactor = 1014
        swTiffScreenOrPrintCapture = 1015
    End Enum

    Public Enum swUserPreferenceDoubleValue_e
        swDxfMergeEndPointsValue = 1000
        swTiffPrintDrawingPaperHeight = 1001
        swTiffPrintDrawingPaperWidth = 1002
    End Enum

    Public Enum swUserPreferenceStringValue_e
        swFileLocationsCustomPropertyFile = 1000
    End Enum

    Public Enum swUserPreferenceStringListValue_e
        swDxfMappingFiles = 1000
    End Enum

End Namespace

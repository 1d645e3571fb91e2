' Classifies SolidWorks files by extension, opens them through a shared Document Manager
' application object, and reads their stored version number and preview images. GetDocument is the
' central entry point. It derives the document type with GetDocumentTypeByName and opens the file
' only when that type is known. A document returned by GetDocument stays open until the caller
' calls CloseDoc. The version and preview functions open, read and close the document within one
' call. Each function catches its exceptions, logs them through rd_Global, and returns a neutral
' value such as Nothing, an empty string, "unknow" or an unknown type.
Imports myPDMStandard2013
Imports myPDMStandard2013.StandardShared

Imports System.IO
Imports SolidWorks.Interop.swdocumentmgr

Namespace myPDMSWManager
Partial Public Class ClDmDocument
    Inherits SWdocumentMgrShared

    ''' <summary>
    ''' Every open in this class goes through this application object. If it is Nothing, the call in
    ''' GetDocument throws, and the catch there logs the error and returns Nothing.
    ''' </summary>
    Private pswDataManager As SwDMApplication

    ''' <summary>
    ''' The instance keeps the caller's application object instead of creating its own. The
    ''' parameter is only read, so ByRef never replaces the caller's variable.
    ''' </summary>
    Public Sub New(ByRef swDataManager As SwDMApplication)
        pswDataManager = swDataManager
    End Sub
#Region "GetVersion"


    ''' <summary>
    ''' Each value is the lowest internal version number written by that release. GetVersionName
    ''' compares against these values in this order, so they must stay ascending.
    ''' </summary>
    Public Enum SwDmDocumentVersion_e
        SwDmDocumentVersionSolidWorks_95 = 44
        SwDmDocumentVersionSolidWorks_96 = 243
        SwDmDocumentVersionSolidWorks_97 = 483
        SwDmDocumentVersionSolidWorks_97Plus = 629
        SwDmDocumentVersionSolidWorks_98 = 822
        SwDmDocumentVersionSolidWorks_98Plus = 1008
        SwDmDocumentVersionSolidWorks_99 = 1137
        SwDmDocumentVersionSolidWorks_2000 = 1500
        SwDmDocumentVersionSolidWorks_2001 = 1750
        SwDmDocumentVersionSolidWorks_2001Plus = 1950
        SwDmDocumentVersionSolidWorks_2003 = 2200
        SwDmDocumentVersionSolidWorks_2004 = 2500
        SwDmDocumentVersionSolidWorks_2005 = 2800
        SwDmDocumentVersionSolidWorks_2006 = 3100
        SwDmDocumentVersionSolidWorks_2007 = 3400
        SwDmDocumentVersionSolidWorks_2008 = 3800
        SwDmDocumentVersionSolidWorks_2009 = 4100
        SwDmDocumentVersionSolidWorks_2010 = 4365
        SwDmDocumentVersionSolidWorks_2011 = 4700
        SwDmDocumentVersionSolidWorks_2012 = 5000
        SwDmDocumentVersionSolidWorks_2013Beta = 5800
        SwDmDocumentVersionSolidWorks_2013 = 6000
        SwDmDocumentVersionSolidWorks_2014Beta = 6800
        SwDmDocumentVersionSolidWorks_2014 = 7000
        SwDmDocumentVersionSolidWorks_2015Beta = 7800
        SwDmDocumentVersionSolidWorks_2015 = 8000
        SwDmDocumentVersionSolidWorks_2016Beta = 8800
        SwDmDocumentVersionSolidWorks_2016 = 9000
    End Enum
    Public Function GetVersionName(ByVal Version As Integer) As String
        Try
            ' Select Case checks the cases from the top and stops at the first match, so each
            ' "Case Is <" covers the range from the previous bound up to its own bound. For 4500:
            ' it is not below 4365, so it passes the 2009 case, but it is below 4700, so the
            ' result is "SolidWorks 2010". Values of zero or below give "SolidWorks Beta".
            ' Anything from 8800 upward falls to Case Else.
            Select Case Version
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_95
                    Return "SolidWorks Beta"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_96
                    Return "SolidWorks 95"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_97
                    Return "SolidWorks 96"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_97Plus
                    Return "SolidWorks 97"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_98
                    Return "SolidWorks 97Plus"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_98Plus
                    Return "SolidWorks 98"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_99
                    Return "SolidWorks 98Plus"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2000
                    Return "SolidWorks 99"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2001
                    Return "SolidWorks 2000"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2001Plus
                    Return "SolidWorks 2001"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2003
                    Return "SolidWorks 2001Plus"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2004
                    Return "SolidWorks 2003"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2005
                    Return "SolidWorks 2004"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2006
                    Return "SolidWorks 2005"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2007
                    Return "SolidWorks 2006"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2008
                    Return "SolidWorks 2007"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2009
                    Return "SolidWorks 2008"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2010
                    Return "SolidWorks 2009"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2011
                    Return "SolidWorks 2010"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2012
                    Return "SolidWorks 2011"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2013Beta
                    Return "SolidWorks 2012"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2013
                    Return "SolidWorks 2013 Beta"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2014Beta
                    Return "SolidWorks 2013"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2014
                    Return "SolidWorks 2014 Beta"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2015Beta
                    Return "SolidWorks 2014"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2015
                    Return "SolidWorks 2015 Beta"
                Case Is < SwDmDocumentVersion_e.SwDmDocumentVersionSolidWorks_2016Beta
                    Return "SolidWorks 2015"
                Case Else
                    Return "unknow"
            End Select

        Catch ex As Exception
            ' Each catch block in this class logs the exception and the VB Err object through the
            ' first entry returned by rd_Global.GetRDStandard.
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

            Return "unknow"
        End Try
    End Function
    ''' <summary>
    ''' Opens the file read-only through GetDocument's defaults, reads the version number and closes
    ''' the file before mapping the number to a name. If the file cannot be opened (unknown
    ''' extension or open error), the result is Nothing. If an exception occurs, the result is "".
    ''' Callers must test for both.
    ''' </summary>
    Public Function GetFileVersionNameByPathName(ByVal PathName As String) As String
        Try
            Dim objSwdmDocument As SwDMDocument13 = GetDocument(PathName)
            If Not objSwdmDocument Is Nothing Then
                Dim Version As Integer = objSwdmDocument.GetVersion
                objSwdmDocument.CloseDoc()
                Return GetVersionName(Version)
            End If
            Return Nothing
        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

            Return ""
        End Try
    End Function
#End Region


#Region "Document Handling"
    ' ----------------------------------------------------
    '   Get Document Typ from File Extension
    ' ----------------------------------------------------
    Public Function GetDocumentTypeByName(ByVal PathName As String) As SwDmDocumentType
        Try
            ' Path.GetExtension keeps the leading dot, and ToUpper makes the match
            ' case-insensitive, so "Bracket.SldPrt" gives ".SLDPRT" and maps to a part. A name
            ' with no extension gives "" and ends in Case Else. A Nothing path makes GetExtension
            ' return Nothing, so ToUpper throws and the catch returns unknown.
            Select Case Path.GetExtension(PathName).ToUpper
                ' Templates, eDrawings, library feature parts and the short .PRT form all map to
                ' the part type, so GetDocument can open them. .SLDBLK is not listed, so
                ' GetDocument will not open a block even though GetFileTypeByName recognises it.
                Case ".SLDPRT", ".EPRT", ".PRTDOT", ".SLDLFP", ".PRT"
                    Return SwDmDocumentType.swDmDocumentPart
                Case ".SLDASM", ".EASM", ".ASMDOT", ".ASM"
                    Return SwDmDocumentType.swDmDocumentAssembly
                Case ".SLDDRW", ".EDRW", ".DRWDOT", ".DRW"
                    Return SwDmDocumentType.swDmDocumentDrawing
                Case Else
                    Return SwDmDocumentType.swDmDocumentUnknown
            End Select
        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

            Return SwDmDocumentType.swDmDocumentUnknown
        End Try
    End Function
#Region "GetFileTypeByName"
    ''' <summary>
    ''' A finer classification than SwDmDocumentType, separating native files, templates, eDrawings,
    ''' library feature parts and blocks.
    ''' </summary>
    Enum eFileType
        SW_Unknow = 0
        SW_Part = 1
        SW_Assembly = 2
        SW_Drawing = 3
        SW_LibFeatPart = 4
        Template_Part = 5
        Template_Assembly = 6
        Template_Drawing = 7
        Sheet_Format = 8
        eDrawing_Part = 9
        eDrawing_Assembly = 10
        eDrawing_Drawing = 11
        Block = 12
    End Enum
    ''' <summary>
    ''' Unlike GetDocumentTypeByName, this function tells templates, eDrawings and library feature
    ''' parts apart and recognises .SLDBLK. It does not map the short .PRT, .ASM and .DRW
    ''' extensions, so those return SW_Unknow.
    ''' </summary>
    Public Function GetFileTypeByName(ByVal PathName As String) As eFileType
        Try
            Select Case Path.GetExtension(PathName).ToUpper
                Case ".SLDPRT"
                    Return eFileType.SW_Part
                Case ".EPRT"
                    Return eFileType.eDrawing_Part
                Case ".PRTDOT"
                    Return eFileType.Template_Part
                Case ".SLDLFP"
                    Return eFileType.SW_LibFeatPart

                Case ".SLDASM"
                    Return eFileType.SW_Assembly
                Case ".EASM"
                    Return eFileType.eDrawing_Assembly
                Case ".ASMDOT"
                    Return eFileType.Template_Assembly

                Case ".SLDDRW"
                    Return eFileType.SW_Drawing
                Case ".EDRW"
                    Return eFileType.eDrawing_Drawing
                Case ".DRWDOT"
                    Return eFileType.Template_Drawing

                Case ".SLDBLK"
                    Return eFileType.Block
                Case Else
                    Return eFileType.SW_Unknow
            End Select
        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

            Return eFileType.SW_Unknow
        End Try
    End Function
#End Region
    ' ----------------------------------------------------
    '   Open - Return Document or nothing
    ' ----------------------------------------------------
    Public Function GetDocument(ByVal PathName As String, Optional ByVal WithReadOnly As Boolean = True, Optional ByRef inError As SwDmDocumentOpenError = SwDmDocumentOpenError.swDmDocumentOpenErrorFail) As SwDMDocument13
        ' By default the file opens read-only. inError starts as Fail unless the caller supplies a
        ' value, and it is passed back so the caller can see why an open failed.
        Try
            Dim DocType As SwDmDocumentType
            Dim CurrentSwDMDocument As SwDMDocument13 = Nothing

            ' Get Document Type
            DocType = GetDocumentTypeByName(PathName)
            ' in Case of Valid Document
            If DocType <> SwDmDocumentType.swDmDocumentUnknown Then
                ' Passing inError ByRef lets the Document Manager write the open result both for
                ' the check below and back to the caller. If the returned object cannot be cast to
                ' SwDMDocument13, the catch returns Nothing.
                CurrentSwDMDocument = CType(pswDataManager.GetDocument(PathName, DocType, WithReadOnly, inError), SwDMDocument13)
            End If

            ' Check for Loading Error
            If inError = SwDmDocumentOpenError.swDmDocumentOpenErrorNone Then
                ' A document is returned only when the open result is None. For an unknown
                ' extension, inError is never written, so with the default Fail the function
                ' returns Nothing.
                Return CurrentSwDMDocument
            Else
                Return Nothing
            End If

        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

            Return Nothing
        End Try
    End Function
#End Region

#Region "Preview Bild"

    ' -------------------------------------------- 
    'Get the preview bitmap from a document or a configuration.
    ' -------------------------------------------- 
    Public Function GetPreviewBitmap(ByVal PathName As String, Optional ByVal ConfigurationOrSheetName As String = "") As Image
        ' This call sits outside the Try. GetDocument catches its own exceptions, so a failed open
        ' gives Nothing here rather than throwing. An empty name requests the whole-document
        ' preview.
        Dim doc As SwDMDocument13 = GetDocument(PathName)
        Try
            Dim bm As Image = Nothing
            Dim picture As stdole.StdPicture = Nothing
            'Get the preview bitmap.
            If doc Is Nothing Then
                Return Nothing
            End If
            If ConfigurationOrSheetName = "" Then
                Dim pPreviewError As SwDmPreviewError
                picture = doc.GetPreviewBitmap(pPreviewError)
                bm = ConvertStdPictureToImage(picture)
            Else
                ' Get the preview bitmap for both document and confog 
                Dim DocType As SwDmDocumentType
                DocType = GetDocumentTypeByName(PathName)

                ' The type is derived from the extension again to decide whether the name refers
                ' to a configuration.
                Select Case DocType
                    Case SwDmDocumentType.swDmDocumentPart, SwDmDocumentType.swDmDocumentAssembly
                        Dim config As SwDMConfiguration7
                        config = _GetConfigurationByName(doc, ConfigurationOrSheetName)
                        ' If no configuration has that name, Exit Select leaves bm as Nothing and
                        ' continues to the shared CloseDoc below, so the result is Nothing.
                        If config Is Nothing Then Exit Select
                        Dim pPreviewError As SwDmPreviewError
                        picture = config.GetPreviewBitmap(pPreviewError)
                        bm = ConvertStdPictureToImage(picture)
                    ' With a name supplied, drawings get no preview from this function.
                    ' GetPreviewBitmap2 handles drawings by looking up the sheet name instead.
                    Case SwDmDocumentType.swDmDocumentDrawing
                        doc.CloseDoc()
                        Return Nothing
                    Case Else
                        doc.CloseDoc()
                        Return Nothing
                End Select
            End If

            ' Every path that obtained a document closes it before returning, including the early
            ' returns in the Select and the catch block.
            doc.CloseDoc()
            Return bm
        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
            doc.CloseDoc()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Works like GetPreviewBitmap, but for drawings it treats the name as a sheet name and returns
    ''' that sheet's PNG preview. doc and bm are declared outside the Try so the catch can close the
    ''' document and the single return below can still hand back any image converted before an
    ''' exception.
    ''' </summary>
    Public Function GetPreviewBitmap2(ByVal PathName As String, Optional ByVal ConfigurationOrSheetName As String = "") As Image
        Dim bm As Image = Nothing
        Dim picture As stdole.StdPicture = Nothing
        Dim doc As SwDMDocument13 = Nothing
        Try
            'Get the preview bitmap.
            doc = GetDocument(PathName)
            If doc Is Nothing Then
                Return Nothing
            End If
            If ConfigurationOrSheetName = "" Then
                Dim pPreviewError As SwDmPreviewError
                picture = doc.GetPreviewBitmap(pPreviewError)
                bm = ConvertStdPictureToImage(picture)
            Else
                ' Get the preview bitmap for both document and confog 
                Dim DocType As SwDmDocumentType
                DocType = GetDocumentTypeByName(PathName)

                Select Case DocType
                    Case SwDmDocumentType.swDmDocumentPart, SwDmDocumentType.swDmDocumentAssembly
                        Dim config As SwDMConfiguration7
                        config = _GetConfigurationByName(doc, ConfigurationOrSheetName)
                        If config Is Nothing Then Exit Select
                        Dim pPreviewError As SwDmPreviewError
                        picture = config.GetPreviewBitmap(pPreviewError)
                        bm = ConvertStdPictureToImage(picture)
                    Case SwDmDocumentType.swDmDocumentDrawing
                        ' get all Sheet-Format
                        Dim objSheets As Array = doc.GetSheets
                        ' The loop keeps going after a match, so if more than one sheet had this
                        ' name, the image from the last one would be returned. If no sheet
                        ' matches, bm stays Nothing.
                        For Each objSheet As SwDMSheet2 In objSheets
                            Dim pPreviewError As SwDmPreviewError
                            If objSheet.Name = ConfigurationOrSheetName Then
                                picture = objSheet.GetPreviewPNGBitmap(pPreviewError)
                                bm = ConvertStdPictureToImage(picture)
                            End If
                        Next
                    Case Else
                        doc.CloseDoc()
                        Return Nothing
                End Select
            End If

            doc.CloseDoc()

        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
            If doc IsNot Nothing Then doc.CloseDoc()
        End Try
        ' One return point serves success, a missing configuration or sheet, and the exception
        ' path alike.
        Return bm
    End Function
    ''' <summary>
    ''' Turns the OLE picture returned by the preview calls into a .NET Image. The Handle property
    ''' is wrapped in an IntPtr so Image.FromHbitmap can read the bitmap. A Nothing input returns
    ''' Nothing, so failed preview results can be passed in directly without a check.
    ''' </summary>
    Public Function ConvertStdPictureToImage(ByVal InputPicture As stdole.StdPicture) As Image
        Try
            If InputPicture Is Nothing Then
                Return Nothing
            End If
            Return Image.FromHbitmap(New IntPtr(InputPicture.Handle))
        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

            Return Nothing
        End Try
    End Function

#End Region


End Class
End Namespace

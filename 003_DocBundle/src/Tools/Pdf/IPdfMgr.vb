' Contract for PDF steps: concatenating files into one destination, writing a document from a
' Syncfusion PdfGrid, predicting page counts from a grid or reading them from a file, creating an
' empty document with a given page count, adding page numbers and checking signatures.
Imports Syncfusion.Pdf.Grid
Imports EPDM.Interop.epdm
Imports DocBundle.Core
Imports DocBundle.Data

Namespace Tools.Pdf
    Public Interface IPdfMgr
        Sub Concat(filesToConcat As List(Of String), destFile As String, Optional htmlContent As String = "", Optional vault As EdmVault5 = Nothing)
        Sub CreateDocument(path As String, pdfGrid As PdfGrid)
        Function PredictNumberOfPage(pdfGrid As PdfGrid) As Integer
        Function GetNumberOfPage(path As String) As Integer
        Sub CreateEmptyDocument(path As String, pageCount As Integer)
        Function AddPageNumber(pathIn As String, footerSetting As FooterSettings, context As Context, summaryCount As Integer, flyLeafCount As Integer) As String
        ''' <summary>
        ''' comment is ByRef, so the call can hand back a second string besides its return value.
        ''' </summary>
        Function CheckSigning(PathIn As String, ByRef comment As String) As String

    End Interface
End Namespace

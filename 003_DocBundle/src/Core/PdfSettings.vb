Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports System.Drawing

Namespace Core
''' <summary>
''' Layout numbers and text styling for generated bundle PDFs. A property left Nothing reaches the
''' drawing code as Nothing, because no fallback is supplied here.
''' </summary>
Public Class PdfSettings
#Region "Fields"
    ''' <summary>
    ''' Backing field for DefaultSettings; it stays Nothing until the property is first read.
    ''' </summary>
    Private Shared _defaultSettings As PdfSettings
#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the default pdf settings.
    ''' </summary>
    ''' <value>
    ''' The default pdf settings.
    ''' </value>
    Public Shared ReadOnly Property DefaultSettings As PdfSettings
        Get
            ' Created on first read and then cached. Every caller gets the same instance, and its
            ' properties are settable, so a change made through DefaultSettings affects every
            ' later user in the process.
            If _defaultSettings Is Nothing Then
                ' Each TrueType font is created with True for Unicode, so document names outside
                ' Latin-1 can render. If Cambria or Arial is not installed, System.Drawing
                ' substitutes another family. FooterTextFormat needs two format arguments, so 3
                ' and 12 give "Page 3 / 12". FooterPadding is given as left, right, top, bottom,
                ' here 20, 20, 0 and 15. A4 is 595 x 842 points. SectionTitlesBrush is the only
                ' title brush that is set, and all title pens stay Nothing. FooterBrush is typed
                ' PdfSolidBrush, so unlike the other brush properties it only takes solid colors.
                _defaultSettings = New PdfSettings With {
                    .SummaryBorderPen = PdfPens.Transparent,
                    .HeaderHeight = 100,
                    .FooterHeight = 50,
                    .LeftPadding = 60,
                    .HyperLinkRectangleColor = Color.Transparent,
                    .SectionTitlesFont = New PdfTrueTypeFont(New System.Drawing.Font("Cambria", 16, FontStyle.Italic), True),
                    .SummaryTitleFont = New PdfTrueTypeFont(New System.Drawing.Font("Cambria", 20, FontStyle.Italic), True),
                    .SummaryTitleHeight = 60,
                    .SummaryStep = 20,
                    .SummaryLeftPadding = 20,
                    .DocumentTitlesFont = New PdfTrueTypeFont(New System.Drawing.Font("Cambria", 12), True),
                    .FooterFont = New PdfStandardFont(PdfFontFamily.Helvetica, 9),
                   .FooterBrush = New Syncfusion.Pdf.Graphics.PdfSolidBrush(System.Drawing.Color.Black),
                   .FooterTextFormat = "Page {0} / {1}",
                   .FooterTextAlignment = PdfTextAlignment.Right,
                   .FooterPadding = New PdfPaddings(20, 20, 0, 15),
                   .WaterMarkTextFont = New PdfTrueTypeFont(New System.Drawing.Font("Arial", 60, FontStyle.Bold), True),
                   .WaterMarkTransparency = 0.25F,
                   .WaterMarkAngleOfRotation = -40,
                   .WaterMarkTextPen = PdfPens.Red,
                   .WaterMarkTextBrush = PdfBrushes.Beige,
                   .PrintWaterMarkOnSummary = False,
                   .SummaryTitlePen = Nothing,
                   .SummaryTitleBrush = Nothing,
                   .SectionTitlesPen = Nothing,
                   .SectionTitlesBrush = PdfBrushes.Red,
                   .DocumentTitlesPen = Nothing,
                   .DocumentTitlesBrush = Nothing,
                   .PdfPagesSize = PdfPageSize.A4
                }
            End If
            Return _defaultSettings
        End Get
    End Property

    ''' <summary>
    ''' Pen for drawing bundle summary table whose header may be spanned into two rows.
    ''' </summary>
    ''' <value>
    ''' The summary table pen.
    ''' </value>
    Public Property SummaryBorderPen As PdfPen
    ''' <summary>
    ''' Gets or sets the header height.
    ''' </summary>
    ''' <value>
    ''' The height of the header.
    ''' </value>
    Public Property HeaderHeight As Integer
    ''' <summary>
    ''' Gets or sets the height of the footer.
    ''' </summary>
    ''' <value>
    ''' The height of the footer.
    ''' </value>
    Public Property FooterHeight As Integer
    ''' <summary>
    ''' Gets or sets the left padding for elements at the bundle summary report.
    ''' </summary>
    ''' <value>
    ''' The left padding.
    ''' </value>
    Public Property LeftPadding As Integer
    ''' <summary>
    ''' Gets or sets the color of the hyper link rectangle which should be transparent in the most cases.
    ''' </summary>
    ''' <value>
    ''' The color of the hyper link rectangle.
    ''' </value>
    Public Property HyperLinkRectangleColor As Drawing.Color
    ''' <summary>
    ''' Gets or sets the sections titles font.
    ''' </summary>
    ''' <value>
    ''' The sections titles font.
    ''' </value>
    Public Property SectionTitlesFont As PdfFont
    ''' <summary>
    ''' Gets or sets the sections titles pen.
    ''' </summary>
    ''' <value>
    ''' The sections titles pen.
    ''' </value>
    Public Property SectionTitlesPen As PdfPen
    ''' <summary>
    ''' Gets or sets the sections titles brush.
    ''' </summary>
    ''' <value>
    ''' The sections titles brush.
    ''' </value>
    Public Property SectionTitlesBrush As PdfBrush
    ''' <summary>
    ''' Gets or sets the summary title font.
    ''' </summary>
    ''' <value>
    ''' The summary title font.
    ''' </value>
    Public Property SummaryTitleFont As PdfFont
    ''' <summary>
    ''' Gets or sets the summary title pen.
    ''' </summary>
    ''' <value>
    ''' The summary title pen.
    ''' </value>
    Public Property SummaryTitlePen As PdfPen
    ''' <summary>
    ''' Gets or sets the summary title brush.
    ''' </summary>
    ''' <value>
    ''' The summary title brush.
    ''' </value>
    Public Property SummaryTitleBrush As PdfBrush
    ''' <summary>
    ''' Gets or sets the height of the summary title.
    ''' </summary>
    ''' <value>
    ''' The height of the summary title.
    ''' </value>
    Public Property SummaryTitleHeight As Integer
    ''' <summary>
    ''' Gets or sets the documents titles font.
    ''' </summary>
    ''' <value>
    ''' The documents titles font.
    ''' </value>
    Public Property DocumentTitlesFont As PdfFont
    ''' <summary>
    ''' Gets or sets the documents titles pen.
    ''' </summary>
    ''' <value>
    ''' The documents titles pen.
    ''' </value>
    Public Property DocumentTitlesPen As PdfPen
    ''' <summary>
    ''' Gets or sets the documents titles brush.
    ''' </summary>
    ''' <value>
    ''' The documents titles brush.
    ''' </value>
    Public Property DocumentTitlesBrush As PdfBrush
    ''' <summary>
    ''' Gets or sets the footer font.
    ''' </summary>
    ''' <value>
    ''' The footer font.
    ''' </value>
    Public Property FooterFont As PdfFont
    ''' <summary>
    ''' Gets or sets the footer brush.
    ''' </summary>
    ''' <value>
    ''' The footer brush.
    ''' </value>
    Public Property FooterBrush As PdfSolidBrush
    ''' <summary>
    ''' Gets or sets the format of the footer's text.
    ''' </summary>
    ''' <value>
    ''' The format of the footer text.
    ''' </value>
    Public Property FooterTextFormat As String
    ''' <summary>
    ''' Gets or sets the footer text alignment.
    ''' </summary>
    ''' <value>
    ''' The footer text alignment.
    ''' </value>
    Public Property FooterTextAlignment As PdfTextAlignment
    ''' <summary>
    ''' Gets or sets the footer padding.
    ''' </summary>
    ''' <value>
    ''' The footer padding.
    ''' </value>
    Public Property FooterPadding As PdfPaddings
    ''' <summary>
    ''' Gets or sets the water mark text font.
    ''' </summary>
    ''' <value>
    ''' The water mark text font.
    ''' </value>
    Public Property WaterMarkTextFont As PdfFont
    ''' <summary>
    ''' Gets or sets the water mark transparency.
    ''' </summary>
    ''' <value>
    ''' The water mark transparency.
    ''' </value>
    Public Property WaterMarkTransparency As Single
    ''' <summary>
    ''' Gets or sets the angle of the water mark rotation.
    ''' </summary>
    ''' <value>
    ''' The angle of the water mark rotation.
    ''' </value>
    Public Property WaterMarkAngleOfRotation As Single
    ''' <summary>
    ''' Gets or sets the water mark text pen.
    ''' </summary>
    ''' <value>
    ''' The water mark text pen.
    ''' </value>
    Public Property WaterMarkTextPen As PdfPen
    ''' <summary>
    ''' Gets or sets the water mark text brush.
    ''' </summary>
    ''' <value>
    ''' The water mark text brush.
    ''' </value>
    Public Property WaterMarkTextBrush As PdfBrush
    ''' <summary>
    ''' Gets or sets a value indicating whether to print the water mark on summary.
    ''' </summary>
    ''' <value>
    '''   <c>true</c> to print the water mark on summary; otherwise, <c>false</c>.
    ''' </value>
    ''' <remarks>
    ''' When set to <c>true</c>, footer on the summary page will not be printed.
    ''' </remarks>
    Public Property PrintWaterMarkOnSummary As Boolean
    ''' <summary>
    ''' Gets or sets the size of the generated PDF pages.
    ''' </summary>
    ''' <value>
    ''' The size of the generated PDF pages.
    ''' </value>
    Public Property PdfPagesSize As SizeF
    ''' <summary>
    ''' Defaults to 20 in DefaultSettings, the same as SummaryLeftPadding.
    ''' </summary>
    Public Property SummaryStep As Integer
    Public Property SummaryLeftPadding As Integer
#End Region
End Class
End Namespace

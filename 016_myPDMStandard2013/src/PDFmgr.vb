' Stamps a text or image watermark onto every page of an existing PDF with the Syncfusion PDF
' library, then saves the result over the same file. Appearance settings (font, pen, brush,
' transparency, rotation) and placement settings (postionType, postionX, postionY) are set as
' properties before either stamping method is called; the constructor fills in defaults.
' AddWaterMark always centers and rotates the stamp, while AddWaterMarkByPosition places it at a
' chosen corner or at the center. Both log through the Standard object given at construction and
' append progress or error text, each ending in a line break tag, to the caller's Comment string.
Imports System.Drawing
Imports System.IO
Imports Syncfusion.Licensing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Parsing

  
Public Class PDFmgr
       ''' <summary>
       ''' Supplies the translated messages and the log writers used by both stamping methods.
       ''' </summary>
       Private _mStandard As Standard
       Enum StampPostion
           Center
           left
           Right
           TopRight
           TopLeft
       End Enum
       Property postionType As StampPostion
       ''' <summary>
       ''' Offsets from the edges named by postionType: postionX from the left or right edge,
       ''' postionY from the bottom for left and Right and from the top for the Top cases; Center
       ''' ignores both.
       ''' </summary>
       Property postionX As Integer
       Property postionY As Integer
       Property WaterMarkTextFont As PdfFont
       Property WaterMarkTransparency As Single
       Property WaterMarkAngleOfRotation As Single
       Property WaterMarkTextPen As PdfPen
       Property WaterMarkTextBrush As PdfBrush
       Property PrintWaterMarkOnSummary As Boolean
      
       Sub SetWaterMarkTextPen(colorpen As Color)
           WaterMarkTextPen = New PdfPen(colorpen)
       End Sub
       Sub SetWaterMarkTextBrush(colorbrush As Color)
           WaterMarkTextBrush = New PdfSolidBrush(colorbrush)
       End Sub
       ''' <summary>
       ''' This overload replaces the watermark font, not the brush, building a TrueType font from
       ''' the given family name, size and style.
       ''' </summary>
       Sub SetWaterMarkTextBrush(PoliceName As String, size As Single, fontstyle As Drawing.FontStyle)
           WaterMarkTextFont = New PdfTrueTypeFont(New Drawing.Font(PoliceName, size, fontstyle), True)
       End Sub
       ''' <summary>
       ''' Defaults are bold 60-point Arial at a quarter opacity, turned -40 degrees, with a red
       ''' outline and beige fill.
       ''' </summary>
       Sub New(mStandard As Standard)
           _mStandard = mStandard
           'Default value
           WaterMarkTextFont = New PdfTrueTypeFont(New Font("Arial", 60, FontStyle.Bold), True)
           WaterMarkTransparency = 0.25F
           WaterMarkAngleOfRotation = -40
           WaterMarkTextPen = PdfPens.Red
           WaterMarkTextBrush = PdfBrushes.Beige

           ' Registering here means each instance registers the library license before any PDF is
           ' loaded.
           SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY")
       End Sub
       ''' <summary>
       ''' Add a watermark (text or image) on every page
       ''' </summary>
       Public Function AddWaterMark(path As String, waterMarkTextOrImagePath As String, ByRef Comment As String) As Boolean
           Dim document As PdfLoadedDocument = Nothing
           Try
				_mStandard.myCAD_WriteInLog(_mStandard.mcmyCAD.Traduction2("upStamp.msg009", waterMarkTextOrImagePath, path, "", "", "", ""), False, Nothing)
				Comment += _mStandard.mcmyCAD.Traduction2("upStamp.msg009", waterMarkTextOrImagePath, path, "", "", "", "") & "<BR>"

				' An empty stamp counts as a failure here, after the log entry and Comment line
				' have already been written.
				If String.IsNullOrEmpty(waterMarkTextOrImagePath) Then Return False

				'Load the document.
				document = New PdfLoadedDocument(path)
				' Both are filled on the first page and reused for the rest; a SizeF equals
				' Nothing only while it is still the zero size.
				Dim textSize As SizeF
				Dim image As PdfImage
			
				'Add watermark on every page.
				For Index As Integer = 0 To document.Pages.Count - 1

					Dim grap As PdfGraphics = document.Pages(Index).Graphics
					' Save and Restore bracket the translation, rotation and transparency so they
					' apply only to this stamp.
					grap.Save()

					'Rotating page by 40.
					grap.TranslateTransform(grap.ClientSize.Width / 2, grap.ClientSize.Height / 2)
					grap.SetTransparency(WaterMarkTransparency)
					grap.RotateTransform(WaterMarkAngleOfRotation)

					' Any string that is not an existing file path is drawn as literal text.
					If File.Exists(waterMarkTextOrImagePath) Then 'watermark image
						If image Is Nothing Then image = New PdfBitmap(waterMarkTextOrImagePath)
						' Offsetting by half the width and height puts the image's middle on the
						' rotated origin, e.g. a 200 by 100 image is drawn from (-100, -50).
						grap.DrawImage(image, New PointF(-image.PhysicalDimension.Width / 2, -image.PhysicalDimension.Height / 2))
					Else
						If textSize = Nothing Then textSize = WaterMarkTextFont.MeasureString(waterMarkTextOrImagePath)
						grap.DrawString(waterMarkTextOrImagePath, WaterMarkTextFont, WaterMarkTextPen, WaterMarkTextBrush,
														New PointF(-textSize.Width / 2, -textSize.Height / 2))
					End If
					grap.Restore()

				Next

				'Save the PDF document.
				document.Save(path)
				document.Close(True)
				Return True
           Catch ex As Exception
               _mStandard.mcmyCAD.myCAD_WriteInLog("AddWaterMark : " & ex.Message, False, Nothing)
               _mStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err, Nothing)
               ' The document is still Nothing if loading the path itself threw.
               If document IsNot Nothing Then document.Close(True)
               Comment += ex.Message & "<BR>"
               Return False
			
		End Try
   End Function
   Public Function AddWaterMarkByPosition(path As String, waterMarkTextOrImagePath As String, ByRef Comment As String) As Boolean
		Dim document As PdfLoadedDocument = Nothing
			
		Try
				_mStandard.myCAD_WriteInLog(_mStandard.mcmyCAD.Traduction2("upStamp.msg009", waterMarkTextOrImagePath, path, "", "", "", ""), False, Nothing)
				Comment += _mStandard.mcmyCAD.Traduction2("upStamp.msg009", waterMarkTextOrImagePath, path, "", "", "", "") & "<BR>"

				' Unlike AddWaterMark, an empty stamp returns True and leaves the file untouched.
				If String.IsNullOrEmpty(waterMarkTextOrImagePath) Then Return True

				'Load the document.
				document = New PdfLoadedDocument(path)
				Dim textSize As SizeF
				Dim image As PdfImage

				'Add watermark on every page.
				For Index As Integer = 0 To document.Pages.Count - 1
					Dim grap As PdfGraphics = document.Pages(Index).Graphics
					grap.Save()

					grap.SetTransparency(WaterMarkTransparency)

					If File.Exists(waterMarkTextOrImagePath) Then 'watermark image
						If image Is Nothing Then
							image = New PdfBitmap(waterMarkTextOrImagePath)
							' The image is tagged once as a titled figure, so every page draws the
							' same tagged image.
							Dim structElement As New PdfStructureElement(PdfTagType.Figure)
							structElement.Title = "myPDMtools-StampPDF"
							image.PdfTag = structElement
						End If
						Select Case postionType
							Case StampPostion.left
								' The y value keeps the image's bottom postionY above the page
								' bottom: with a client height of 842, an image 100 tall and
								' postionY 20, y is 842 - 100 - 20 = 722.
								grap.DrawImage(image, 0 + postionX, grap.ClientSize.Height - image.PhysicalDimension.Height - postionY)
							Case StampPostion.Center
								'Rotating page by 40.
								grap.TranslateTransform(grap.ClientSize.Width / 2, grap.ClientSize.Height / 2)
								grap.RotateTransform(WaterMarkAngleOfRotation)
								grap.DrawImage(image, New PointF(-image.PhysicalDimension.Width / 2, -image.PhysicalDimension.Height / 2))
							Case StampPostion.Right
								' The image's right edge sits postionX in from the right edge and
								' its bottom postionY up from the bottom.
								grap.DrawImage(image, grap.ClientSize.Width - image.PhysicalDimension.Width - postionX, grap.ClientSize.Height - image.PhysicalDimension.Height - postionY)

							Case StampPostion.TopRight
								' Same right-edge rule as Right, but y is measured straight down
								' from the top edge.
								grap.DrawImage(image, grap.ClientSize.Width - image.PhysicalDimension.Width - postionX, postionY)

							Case StampPostion.TopLeft
								grap.DrawImage(image, postionX, postionY)


						End Select
					Else 'watermark text
						' Text is measured once with the current font and reused on every page, so
						' the same size drives each placement below.
						If textSize = Nothing Then textSize = WaterMarkTextFont.MeasureString(waterMarkTextOrImagePath)
						Select Case postionType
							Case StampPostion.left
								grap.DrawString(waterMarkTextOrImagePath, WaterMarkTextFont, WaterMarkTextPen, WaterMarkTextBrush,
														 0 + postionX, grap.ClientSize.Height - textSize.Height - postionY)
							Case StampPostion.Center
								'Rotating page by 40.
								grap.TranslateTransform(grap.ClientSize.Width / 2, grap.ClientSize.Height / 2)
								grap.RotateTransform(WaterMarkAngleOfRotation)
								grap.DrawString(waterMarkTextOrImagePath, WaterMarkTextFont, WaterMarkTextPen, WaterMarkTextBrush, New PointF(-textSize.Width / 2, -textSize.Height / 2))
							Case StampPostion.Right
								grap.DrawString(waterMarkTextOrImagePath, WaterMarkTextFont, WaterMarkTextPen, WaterMarkTextBrush,
														grap.ClientSize.Width - textSize.Width - postionX, grap.ClientSize.Height - textSize.Height - postionY)

							Case StampPostion.TopRight
								grap.DrawString(waterMarkTextOrImagePath, WaterMarkTextFont, WaterMarkTextPen, WaterMarkTextBrush, grap.ClientSize.Width - textSize.Width - postionX, postionY)

							Case StampPostion.TopLeft
								grap.DrawString(waterMarkTextOrImagePath, WaterMarkTextFont, WaterMarkTextPen, WaterMarkTextBrush, postionX, postionY)

						End Select
					End If
					grap.Restore()

				Next

				'Save the PDF document.
				document.Save(path)
				document.Close(True)
				Return True
           Catch ex As Exception
               _mStandard.mcmyCAD.myCAD_WriteInLog("AddWaterMark : " & ex.Message, False, Nothing)
               _mStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err, Nothing)
               Comment += ex.Message & "<BR>"
               ' Closing in the handler releases the loaded document even when stamping or saving
               ' failed partway.
               If document IsNot Nothing Then document.Close(True)
               Return False

		End Try
   End Function
       'url : https://help.syncfusion.com/file-formats/pdf/luminosity-redaction-pdf-content
       '       https://help.syncfusion.com/file-formats/pdf/table#splitting-pdfgridregion-into-pages
   End Class

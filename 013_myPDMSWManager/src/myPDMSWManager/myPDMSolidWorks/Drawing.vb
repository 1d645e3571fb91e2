' Helpers for SolidWorks drawing documents. They switch the active sheet by index or step to the
' next one, find the part or assembly models the views show, and classify a sheet's paper size.
' They also locate views by geometry, duplicate sheets and export every table annotation to
' semicolon-separated CSV files. Most of the multi-sheet routines work by changing the drawing's
' active sheet and then reading views from it, so the active sheet is shared state. Each method
' catches its own exceptions, sends them to myCAD_WriteErrInLog with the VB Err object, and
' returns Nothing or a partial result.
Namespace myPDMSWManager.myPDMSolidWorks
Public Class Drawing

    ''' <summary>
    ''' Activates whichever sheet name GetSheetNames lists first. Other routines here call it to get
    ''' a known starting point before walking sheets with GetNextSheet.
    ''' </summary>
    Public Sub ActivateFirstSheet(ByRef swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc)

        Try

            Dim myListSheets As Object = swDraw.GetSheetNames
            ' GetSheetNames returns a late-bound array, so indexing and CStr resolve at run time;
            ' a drawing with no names throws here and is only logged.
            Dim actSht As String = CStr(myListSheets(0))
            swDraw.ActivateSheet(actSht)
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' inCpte is 1-based. With 3 sheets, inCpte 3 reads names(2); 4 returns Nothing before
    ''' indexing. Zero or a negative value indexes below the array, throws and returns Nothing
    ''' through the catch.
    ''' </summary>
    Public Function ActivateSheet(ByRef swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc, ByRef inCpte As Integer) As Global.SolidWorks.Interop.sldworks.Sheet

        Try

            Dim myListSheets As Object = swDraw.GetSheetNames

            If (inCpte > swDraw.GetSheetCount) Then
                Return Nothing
            End If

            Dim actSht As String = CStr(myListSheets(inCpte - 1))
            swDraw.ActivateSheet(actSht)
            ' Reads back the current sheet instead of searching by name, so callers get exactly
            ' the sheet ActivateSheet switched to.
            Return CType(swDraw.GetCurrentSheet(), Global.SolidWorks.Interop.sldworks.Sheet)
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Advances the active sheet by one and returns it. It returns Nothing when SheetNext leaves
    ''' the same sheet name active, which GetAllReferencedDrawDocument uses as its end-of-sheets
    ''' signal.
    ''' </summary>
    Public Function GetNextSheet(ByRef swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc) As Global.SolidWorks.Interop.sldworks.Sheet

        Try

            Dim nextSheet As Global.SolidWorks.Interop.sldworks.Sheet
            ' The name is captured before SheetNext because the comparison below is the only way
            ' this code tells whether the active sheet moved.
            Dim actSheetName As String = CType(swDraw.GetCurrentSheet, Global.SolidWorks.Interop.sldworks.Sheet).GetName
            swDraw.SheetNext()
            nextSheet = swDraw.GetCurrentSheet
            If (nextSheet.GetName = actSheetName) Then Return Nothing
            Return nextSheet
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the model a drawing view shows, shown in that view's configuration. It uses the
    ''' already-loaded document if the view has one; otherwise it opens the file silently.
    ''' </summary>
    Public Function GetReferencedViewDocument(ByVal g_swApp As Global.SolidWorks.Interop.sldworks.SldWorks, ByVal swView As Global.SolidWorks.Interop.sldworks.View) As Global.SolidWorks.Interop.sldworks.ModelDoc2

        Try

            Dim swDocLoc As Global.SolidWorks.Interop.sldworks.ModelDoc2 = swView.ReferencedDocument
            Dim stConfiguration As String = swView.ReferencedConfiguration
            If (swDocLoc Is Nothing) Then

                ' Only the last three characters decide the type: "X.SLDPRT" gives "PRT" and opens
                ' as a part, "X.SLDASM" gives "ASM" and opens as an assembly.
                Dim stFileName As String = swView.GetReferencedModelName

                Dim stExt As String
                stExt = UCase(Right(stFileName, 3))

                ' OpenDoc6 writes its error and warning codes into these by reference; they are
                ' not inspected afterwards.
                Dim longstatus As Integer = -1, longwarnings As Integer = -1
                Select Case stExt
                    Case "PRT"
                        swDocLoc = g_swApp.OpenDoc6(stFileName, Global.SolidWorks.Interop.swconst.swDocumentTypes_e.swDocPART, Global.SolidWorks.Interop.swconst.swOpenDocOptions_e.swOpenDocOptions_Silent, stConfiguration, longstatus, longwarnings)
                    Case "ASM"
                        swDocLoc = g_swApp.OpenDoc6(stFileName, Global.SolidWorks.Interop.swconst.swDocumentTypes_e.swDocASSEMBLY, Global.SolidWorks.Interop.swconst.swOpenDocOptions_e.swOpenDocOptions_Silent, stConfiguration, longstatus, longwarnings)
                End Select


            End If

            ' For any other extension swDocLoc stays Nothing, so this call throws and the catch
            ' returns Nothing. Otherwise it switches the model to the configuration the view
            ' references.
            swDocLoc.ShowConfiguration2(stConfiguration)
            Return swDocLoc

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Gets the model behind the drawing's first real view. stConfiguration is written only on
    ''' success; on Nothing it keeps the caller's value.
    ''' </summary>
    Public Function GetReferencedDrawDocument(ByVal g_swApp As Global.SolidWorks.Interop.sldworks.SldWorks, ByVal swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc, ByRef stConfiguration As String) As Global.SolidWorks.Interop.sldworks.ModelDoc2
        Dim swDocLoc As Global.SolidWorks.Interop.sldworks.ModelDoc2

        Try

            Dim firstView As Global.SolidWorks.Interop.sldworks.View = swDraw.GetFirstView
            ' In the SolidWorks API the first entry from GetFirstView is the sheet itself, so the
            ' search starts at the entry after it; a sheet with no views returns Nothing.
            firstView = firstView.GetNextView

            If (firstView Is Nothing) Then Return Nothing

            swDocLoc = GetReferencedViewDocument(g_swApp, firstView)

            If (Not swDocLoc Is Nothing) Then
                stConfiguration = firstView.ReferencedConfiguration
                Return swDocLoc
            Else
                Return Nothing
            End If

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Collects every distinct model referenced by any view on any sheet, keyed by lower-cased
    ''' path. The drawing's active sheet is restored afterwards on the normal path.
    ''' </summary>
    Public Function GetAllReferencedDrawDocument(ByVal g_swApp As Global.SolidWorks.Interop.sldworks.SldWorks, ByVal swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc) As Collection

        ' Created outside the Try so that a failure part way still returns the models found up to
        ' that point.
        Dim modelCollection As New Collection
        Try

            ' Save actual sheet
            Dim actSheetName As String = CType(swDraw.GetCurrentSheet, Global.SolidWorks.Interop.sldworks.Sheet).GetName
            ' Sheets are then walked forward with GetNextSheet until it reports no change, so
            ' every sheet from the first onward is visited once.
            ActivateFirstSheet(swDraw)

            Dim nextSheet, actSheet As Global.SolidWorks.Interop.sldworks.Sheet
            actSheet = swDraw.GetCurrentSheet

            Do
                Dim firstView As Global.SolidWorks.Interop.sldworks.View
                ' Unlike GetReferencedDrawDocument, this loop starts at the sheet entry too; when
                ' no model comes back for an entry, GetReferencedViewDocument returns Nothing and
                ' that entry is skipped.
                firstView = swDraw.GetFirstView

                Do
                    If (Not firstView Is Nothing) Then

                        Dim currDoc As Global.SolidWorks.Interop.sldworks.ModelDoc2
                        currDoc = GetReferencedViewDocument(g_swApp, firstView)


                        If (Not currDoc Is Nothing) Then
                            Dim stDocName As String = currDoc.GetPathName.ToLower
                            ' Keys make the collection hold one entry per path: a model shown in
                            ' five views on three sheets is added once, on its first occurrence.
                            If (Not modelCollection.Contains(stDocName)) Then
                                modelCollection.Add(currDoc, stDocName)
                            End If
                        End If

                    End If

                    firstView = firstView.GetNextView()

                Loop While (Not firstView Is Nothing)

                ' Acts on the active sheet, so the next pass of the outer loop reads the views of
                ' the sheet just activated.
                nextSheet = GetNextSheet(swDraw)

            Loop While (Not nextSheet Is Nothing)

            ' Restore default sheet
            swDraw.ActivateSheet(actSheetName)

        Catch ex As Exception
            ' If an exception occurs, the restore of the original sheet above is skipped and the
            ' drawing stays on whichever sheet was active.
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

        Return modelCollection
    End Function

    ''' <summary>
    ''' Classifies a sheet as one of A4, A4 vertical, A3 to A0 or user-defined. It trusts the size
    ''' code from GetProperties first and falls back to matching width and height within ±stPrec.
    ''' </summary>
    Public Function GetFormat(ByVal swSheet As Global.SolidWorks.Interop.sldworks.Sheet) As Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e
        ' Starts as user-defined, so any width/height pair that matches no branch below returns
        ' this value.
        Dim iFormat As Double = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPapersUserDefined

        Try

            Dim vSheetProperties As Object = swSheet.GetProperties

            Dim formatsize As Long
            Dim widthSize As Double
            Dim heightSize As Double

            ' Indices 0, 5 and 6 of the late-bound property array supply the size code, the width
            ' and the height.
            formatsize = vSheetProperties(0)
            widthSize = vSheetProperties(5)
            heightSize = vSheetProperties(6)

            Const stPrec As Double = 2

            ' Codes 6 to 11 are mapped directly to enum values; all other codes go to the
            ' dimension check.
            Select Case formatsize
                Case 6
                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA4size
                Case 7
                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA4sizeVertical
                Case 8
                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA3size
                Case 9
                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA2size
                Case 10
                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA1size
                Case 11
                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA0size
                Case Else

                    ' Ranges are inclusive. For example, width 296.5 lies in 295 To 299; height
                    ' 209 lies in 208 To 212, so the result is A4size. A width near 210 gives A4
                    ' vertical and one near 1188 gives A0 whatever the height.
                    Select Case widthSize
                        Case 210 - stPrec To 210 + stPrec
                            iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA4sizeVertical

                        Case 297 - stPrec To 297 + stPrec

                            ' A height that matches neither case, such as 500 with width 297,
                            ' leaves iFormat at its user-defined start value.
                            Select Case heightSize

                                Case 210 - stPrec To 210 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA4size

                                Case 420 - stPrec To 420 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA3size

                            End Select

                        Case 420 - stPrec To 420 + stPrec

                            Select Case heightSize

                                Case 297 - stPrec To 297 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA3size

                                Case 594 - stPrec To 594 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA2size

                            End Select

                        Case 594 - stPrec To 594 + stPrec

                            Select Case heightSize

                                Case 420 - stPrec To 420 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA2size

                                Case 840 - stPrec To 840 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA1size

                            End Select

                        Case 840 - stPrec To 840 + stPrec

                            Select Case heightSize

                                Case 594 - stPrec To 594 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA1size

                                Case 1188 - stPrec To 1188 + stPrec
                                    iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA0size

                            End Select

                        Case 1188 - stPrec To 1188 + stPrec

                            iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPaperA0size

                        Case Else
                            iFormat = Global.SolidWorks.Interop.swconst.swDwgPaperSizes_e.swDwgPapersUserDefined
                    End Select
            End Select

            Return (iFormat)

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' Follows GetNextView until it returns Nothing and returns the last entry reached. A sheet
    ''' with no drawing views yields the sheet entry from GetFirstView.
    ''' </summary>
    Public Function GetLastView(ByVal swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc) As Global.SolidWorks.Interop.sldworks.View

        Dim swLastView As Global.SolidWorks.Interop.sldworks.View = Nothing
        Try
            Dim swView As Global.SolidWorks.Interop.sldworks.View
            swView = swDraw.GetFirstView()

            Do
                swLastView = swView
                swView = swView.GetNextView()

                If swView Is Nothing Then
                    Exit Do

                End If

            Loop

            Return swLastView

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sums every row height and every column width. The result is {width, height}, width first.
    ''' </summary>
    Public Function GetTableAnnotationSize(ByRef swTable As Global.SolidWorks.Interop.sldworks.TableAnnotation) As Double()


        Try
            Dim sheight As Double = 0
            Dim swidth As Double = 0

            ' Loops run 1 to count but the table accessors are zero-based, hence the i - 1 and j -
            ' 1 arguments.
            For i As Integer = 1 To swTable.RowCount
                sheight += swTable.GetRowHeight(i - 1)
            Next

            For j As Integer = 1 To swTable.ColumnCount
                swidth += swTable.GetColumnWidth(j - 1)
            Next

            Return {swidth, sheight}


        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the first drawing view whose outline contains the drawing's insertion point, or
    ''' Nothing if none does.
    ''' </summary>
    Public Function Drawing_View_GetActiveViewByPickPoint(ByVal swdoc As Global.SolidWorks.Interop.sldworks.ModelDoc2) As Global.SolidWorks.Interop.sldworks.View
        Try
            If (swdoc Is Nothing) Then Return Nothing
            ' The ModelDoc2 is assigned straight to a DrawingDoc; a non-drawing document fails the
            ' cast and ends in the catch.
            Dim swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc = swdoc
            Dim vPickPt As Object = swDraw.GetInsertionPoint()
            Dim dPickPt As Double() = CType(vPickPt, Double())
            Dim firstView As Global.SolidWorks.Interop.sldworks.View = swDraw.GetFirstView()
            Dim vOutline As Object
            Dim dOutline As Double()

            ' Skips the sheet entry so that only real views are tested against the point.
            firstView = firstView.GetNextView()

            Do
                If (firstView Is Nothing) Then Exit Do

                vOutline = firstView.GetOutline()
                dOutline = CType(vOutline, Double())
                ' Outline values are read as minimum x, minimum y, maximum x, maximum y. The
                ' comparisons are strict, so a point exactly on a border matches nothing. Where
                ' views overlap, the one earlier in view order wins.
                If (dOutline(0) < dPickPt(0)) And (dPickPt(0) < dOutline(2)) And (dOutline(1) < dPickPt(1)) And (dPickPt(1) < dOutline(3)) Then
                    Return firstView
                End If

                firstView = firstView.GetNextView

            Loop
            Return Nothing
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies a sheet (the active one when swSheet is omitted) through the clipboard and pastes it
    ''' before the selected sheet. With stNewName empty it returns the source sheet, not the copy.
    ''' </summary>
    Public Function DuplicateSheet(ByVal swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc, Optional swSheet As Global.SolidWorks.Interop.sldworks.Sheet = Nothing, Optional stNewName As String = "") As Global.SolidWorks.Interop.sldworks.Sheet

        Try
            If (swSheet Is Nothing) Then
                swSheet = swDraw.GetCurrentSheet
            End If

            Dim swDoc As Global.SolidWorks.Interop.sldworks.ModelDoc2 = swDraw

            ' Clearing the selection first makes the sheet the only selected item, so EditCopy
            ' copies just that sheet.
            swDoc.ClearSelection2(True)
            swDoc.Extension.SelectByID2(swSheet.GetName(), "SHEET", 0, 0, 0, False, 0, Nothing, 0)
            swDoc.EditCopy()
            swDraw.PasteSheet(Global.SolidWorks.Interop.swconst.swInsertOptions_e.swInsertOption_BeforeSelectedSheet, Global.SolidWorks.Interop.swconst.swRenameOptions_e.swRenameOption_No)

            ' Renames whichever sheet is current after the paste and returns that sheet instead of
            ' the source.
            If (stNewName <> "") Then
                swSheet = swDraw.GetCurrentSheet
                swSheet.SetName(stNewName)
            End If

            Return swSheet

        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Exports every table annotation of every sheet to a CSV file. It returns how many SaveAsText
    ''' calls ran, including the count reached before any exception. The drawing is left on its last
    ''' sheet.
    ''' </summary>
    Public Function ExportBomTable(ByVal swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc, ByVal stFolderName As String) As Integer
        '
        ' This function allows to export BOM tables to .csv files by sheet
        '
        Dim iExportCount As Integer = 0
        Try

            Dim swSheet As Global.SolidWorks.Interop.sldworks.Sheet = Nothing
            Dim swView As Global.SolidWorks.Interop.sldworks.View = Nothing
            Dim BOMTableNumber As Array
            Dim imageFilePath As String
            ' The drawing's file name without extension becomes the prefix of every CSV name.
            Dim stDrawFileName As String = IO.Path.GetFileNameWithoutExtension(CType(swDraw, Global.SolidWorks.Interop.sldworks.ModelDoc2).GetPathName())


            For m As Integer = 1 To swDraw.GetSheetCount

                swSheet = ActivateSheet(swDraw, m)
                swView = swDraw.GetFirstView
                ' Builds "folder\drawing-sheet-". With drawing "Frame.SLDDRW", sheet "Sheet1" and
                ' two tables, the files are Frame-Sheet1-1.csv and Frame-Sheet1-2.csv.
                imageFilePath = IO.Path.Combine(stFolderName, String.Concat(stDrawFileName, "-", swSheet.GetName, "-"))

                ' The numbering restarts at 1 on each sheet; the sheet name in the prefix keeps
                ' file names from repeating across sheets.
                Dim iCpt As Integer = 1

                Do

                    ' Views are walked from the sheet entry onward, so tables placed on the sheet
                    ' itself are exported as well as those in views.
                    BOMTableNumber = swView.GetTableAnnotations()

                    If Not BOMTableNumber Is Nothing Then
                        For Each swTable As Global.SolidWorks.Interop.sldworks.TableAnnotation In BOMTableNumber
                            swTable.SaveAsText(String.Concat(imageFilePath, iCpt, ".csv"), ";")
                            iCpt += 1
                            iExportCount += 1
                        Next

                    End If
                    swView = swView.GetNextView

                Loop While (Not swView Is Nothing)



            Next

            Return iExportCount
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return iExportCount
        End Try

    End Function

    ''' <summary>
    ''' Same export and numbering as ExportBomTable. It also appends to stCSVPathNames the path of
    ''' each CSV that exists on disk after saving; the caller must pass a non-Nothing list.
    ''' </summary>
    Public Function ExportBomTable2(ByVal swDraw As Global.SolidWorks.Interop.sldworks.DrawingDoc, ByVal stFolderName As String, ByRef stCSVPathNames As ArrayList) As Integer
        '
        ' This function allows to export BOM tables to .csv files by sheet
        ' stCSVPathNames receives the paths of the exported csv files
        Dim iExportCount As Integer = 0
        Try

            Dim swSheet As Global.SolidWorks.Interop.sldworks.Sheet = Nothing
            Dim swView As Global.SolidWorks.Interop.sldworks.View = Nothing
            Dim BOMTableNumber As Array
            Dim imageFilePath As String
            Dim stDrawFileName As String = IO.Path.GetFileNameWithoutExtension(CType(swDraw, Global.SolidWorks.Interop.sldworks.ModelDoc2).GetPathName())

            For m As Integer = 1 To swDraw.GetSheetCount

                swSheet = ActivateSheet(swDraw, m)
                swView = swDraw.GetFirstView
                imageFilePath = IO.Path.Combine(stFolderName, String.Concat(stDrawFileName, "-", swSheet.GetName, "-"))

                Dim iCpt As Integer = 1

                Do

                    BOMTableNumber = swView.GetTableAnnotations()

                    If Not BOMTableNumber Is Nothing Then
                        For Each swTable As Global.SolidWorks.Interop.sldworks.TableAnnotation In BOMTableNumber
                            Dim stCSVPath As String = String.Concat(imageFilePath, iCpt, ".csv")
                            swTable.SaveAsText(stCSVPath, ";")
                            ' Only files found on disk are listed. The return count still counts
                            ' every save attempt, so it can exceed the number of paths added.
                            If IO.File.Exists(stCSVPath) Then
                                stCSVPathNames.Add(stCSVPath)
                            End If

                            iCpt += 1
                            iExportCount += 1
                        Next


                    End If

                    swView = swView.GetNextView

                Loop While (Not swView Is Nothing)

            Next

            Return iExportCount
        Catch ex As Exception
            rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err)
            Return iExportCount
        End Try

    End Function

End Class
End Namespace

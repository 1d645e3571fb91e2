' Exports the bill-of-materials tree list to an Excel worksheet and drives the tree list's context
' menu. ExportBOMExcel writes a header row and then one row per list item, optionally with a level
' column. It sends every cell through WirteValueXLS, frames the block with TableXLS, and then
' groups rows into a collapsible outline through CreateCollapse and CollapseByLevel. The outline
' is built from the indent and row number that the export records for each item. The context-menu
' handlers read the ePDMSWModel stored in the Tag of each selected row's first subitem. They use
' it to decide which actions are enabled and which files to open.
Imports System.ComponentModel

Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Imports System.Globalization

Namespace AdvancedBom
Partial Class NomenclatureForm
    Inherits System.Windows.Forms.Form

#Region "Efface Excel résidut de process"


    ''' <summary>
    ''' Writes the header at row 1 and item k (zero-based) at row 2 + k, both starting at column 1.
    ''' lgErrNum counts the header cells written and becomes the last column of the bordered table.
    ''' Any exception aborts the rest of the export, including borders and outline, and is only
    ''' logged.
    ''' </summary>
    Private Sub ExportBOMExcel(Exsheet As Microsoft.Office.Interop.Excel.Worksheet)

        Const lgStarLigne = 1
        Const lgStartColunm = 1
        Dim lgLoop As Integer

        Dim stDecimalSep As String
        stDecimalSep = _GetCurrencyDecimalSeparator()

        Dim lgErrNum As Integer = 0
        Dim lgColumn As Integer

        Try

            Dim intX As Integer = lgStarLigne
            Dim intY As Integer = lgStartColunm
            Dim lgI As Integer
            Dim lgJ As Integer

            ' When the level column is exported, it takes column 1 and every list column shifts
            ' right by one, both here and in each data row.
            If Options_myPDMtools.Configuration.AdvancedBOM_ExportLevel = True Then
                WirteValueXLS(Exsheet, stDecimalSep, myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg004", "", "", "", "", "", ""), intX, intY + lgColumn)
                lgColumn = lgColumn + 1
                lgErrNum = lgErrNum + 1
            End If

            ' name column
            For lgI = 0 To swffTreeListView.mcListTreeView.Columns.Count - 1

                WirteValueXLS(Exsheet, stDecimalSep, swffTreeListView.mcListTreeView.Columns(lgI).Text, intX, intY + lgColumn)

                lgColumn = lgColumn + 1
                lgErrNum = lgErrNum + 1
            Next

            ' Data rows start on the row below the header.
            intX = intX + 1

            Dim stLastNumLevel As String = ""
            ' One entry per exported row: its indent and its worksheet row, which CreateCollapse
            ' later uses to build the outline.
            Dim lstCollapse As New List(Of CollapseExcel)
            Dim newCol As CollapseExcel

            swfpbProgress.Maximum = swffTreeListView.mcListTreeView.Items.Count
            ' The bar only advances while Value + 1 is below Maximum, so Value never reaches
            ' Maximum.
            swfpbProgress.Value = 1
            For lgLoop = 0 To swffTreeListView.mcListTreeView.Items.Count - 1

                newCol.IntIndent = swffTreeListView.mcListTreeView.Items(lgLoop).IndentCount
                ' Worksheet row of this item; for example, the third item (lgLoop = 2) lands on
                ' row 4.
                newCol.intLigne = intX + lgLoop
                newCol.Entype = swffTreeListView.mcListTreeView.Items(lgLoop).ImageIndex

                lstCollapse.Add(newCol)

                ' Column offset for this row: 0 when no level column is written, 1 once the level
                ' cell has taken column 1.
                Dim lgStartColumn As Integer = 0

                If Options_myPDMtools.Configuration.AdvancedBOM_ExportLevel = True Then

                    If Options_myPDMtools.Configuration.AdvancedBOM_ExportLevelNumber = True Then

                        ' The first item is always numbered "1" whatever its indent; later numbers
                        ' are derived from the previous number and the current indent.
                        If stLastNumLevel = "" Then
                            ' The Integer 1 is converted to the string "1" on assignment.
                            stLastNumLevel = 1
                            ' Forced to text so that outline numbers such as "1.2" are not parsed
                            ' and stored as decimal numbers.
                            WirteValueXLS(Exsheet, stDecimalSep, stLastNumLevel, intX + lgLoop, intY + lgStartColumn, True)
                            lgStartColumn = 1
                        Else
                            ' Rebuilds the previous number segment by segment. The first segment
                            ' is copied unchanged, and matching against the indent starts at the
                            ' second segment (lgA = 1). If lgA equals the item's indent, that
                            ' segment is incremented and the rest are dropped. Examples: after
                            ' "1.2", indent 1 gives "1.3"; after "1.2.1", indent 1 gives "1.3".
                            Dim arr As String() = Split(stLastNumLevel, ".")
                            Dim stNewLevelNum As String = ""
                            Dim blSucces As Boolean = False

                            Dim lgA As Integer = 0
                            For Each stIndent As String In arr
                                If stNewLevelNum = "" Then
                                    stNewLevelNum = stIndent
                                Else
                                    If lgA = swffTreeListView.mcListTreeView.Items(lgLoop).IndentCount Then
                                        stNewLevelNum = stNewLevelNum & "." & Val(stIndent) + 1
                                        blSucces = True
                                        Exit For
                                    Else
                                        stNewLevelNum = stNewLevelNum & "." & stIndent
                                    End If
                                End If


                                ' lgA is the zero-based position of the segment just handled, so
                                ' it tracks the depth that segment represents.
                                lgA = lgA + 1
                            Next

                            If blSucces Then
                                stLastNumLevel = stNewLevelNum
                                WirteValueXLS(Exsheet, stDecimalSep, stNewLevelNum, intX + lgLoop, intY + lgStartColumn, True)
                            Else
                                stNewLevelNum = stNewLevelNum & "." & 1
                                stLastNumLevel = stNewLevelNum
                                WirteValueXLS(Exsheet, stDecimalSep, stNewLevelNum, intX + lgLoop, intY + lgStartColumn, True)
                            End If

                            lgStartColumn = 1
                        End If
                    Else
                        ' Without outline numbering, the raw indent count is written as the level
                        ' value instead.
                        WirteValueXLS(Exsheet, stDecimalSep, swffTreeListView.mcListTreeView.Items(lgLoop).IndentCount, intX + lgLoop, intY + lgStartColumn)
                        lgStartColumn = 1
                    End If

                End If

                ' Each list column's subitem goes to the next column, lined up with the header
                ' cells written above.
                For lgJ = 0 To swffTreeListView.mcListTreeView.Columns.Count - 1

                    ' An item with fewer subitems than columns throws here. The error is swallowed
                    ' and the column offset still advances, so later cells stay aligned and the
                    ' missing cell is left blank.
                    Try
                        WirteValueXLS(Exsheet, stDecimalSep, swffTreeListView.mcListTreeView.Items(lgLoop).SubItems(lgJ).Text, intX + lgLoop, intY + lgStartColumn)
                    Catch ex As Exception

                    End Try


                    lgStartColumn = lgStartColumn + 1
                Next
                If swfpbProgress.Maximum > (swfpbProgress.Value + 1) Then
                    swfpbProgress.Value += 1
                End If

            Next

            If lgErrNum = 0 Then lgErrNum = 1
            ' After the For loop, lgLoop equals Items.Count, so the last row is 1 + Count, the
            ' final data row. For example, 3 items give table rows 1 to 4.
            TableXLS(Exsheet, lgStarLigne, lgStartColunm, lgStarLigne + lgLoop, lgErrNum)
            CreateCollapse(Exsheet, lstCollapse)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans ExportBOMExcel")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the deepest indent found in the list to build outline groups from that level down to
    ''' level 1. Each deeper group is created before the group that encloses it. Items with indent 0
    ''' are never grouped.
    ''' </summary>
    Private Sub CreateCollapse(ByVal exWorkSheet As Microsoft.Office.Interop.Excel.Worksheet, oCollapse As List(Of CollapseExcel))
        Try
            Dim lgLevel As Integer = 0

            For Each oColl As CollapseExcel In oCollapse
                If lgLevel < oColl.IntIndent Then
                    lgLevel = oColl.IntIndent
                End If
            Next

            For lgLevel = lgLevel To 1 Step -1

                CollapseByLevel(exWorkSheet, oCollapse, lgLevel)

            Next

            ' Summary rows sit above their details, so each group's expand/collapse control aligns
            ' with the parent item on the row just before the group.
            exWorkSheet.Outline.SummaryRow = Microsoft.Office.Interop.Excel.XlSummaryRow.xlSummaryAbove

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in CreateCollapse")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the rows in order. A run opens at the first row whose indent equals intLevel and
    ''' closes at the next row with a smaller indent; deeper rows stay inside the run. Example with
    ''' indents 0,1,2,2,1,0 on rows 2 to 7: level 1 groups rows 3 to 6, and level 2 groups rows 4 to
    ''' 5.
    ''' </summary>
    Public Sub CollapseByLevel(ByVal exWorkSheet As Microsoft.Office.Interop.Excel.Worksheet, oCollapse As List(Of CollapseExcel), intLevel As Integer)
        Try
            Dim lgLineStart As Integer = -1
            Dim lgLineCount As Integer
            For Each oColl As CollapseExcel In oCollapse
                If oColl.IntIndent = intLevel Then
                    If lgLineStart = -1 Then
                        lgLineStart = oColl.intLigne
                    End If
                End If
                If lgLineStart <> -1 Then
                    If oColl.IntIndent < intLevel Then
                        ' Subtraction binds tighter than &, so the range ends on the row just
                        ' before the shallower item, giving a string such as "3:6".
                        CType(exWorkSheet.Rows(lgLineStart & ":" & oColl.intLigne - 1), Microsoft.Office.Interop.Excel.Range).Group()
                        lgLineStart = -1
                    End If
                End If
                ' Remembers the last row seen so that a run still open at the end of the list can
                ' be closed there.
                lgLineCount = oColl.intLigne
            Next

            ' A run that reaches the end of the list is grouped down to the final exported row.
            ' For an empty list lgLineStart stays -1 and nothing is grouped.
            If lgLineStart <> -1 Then
                CType(exWorkSheet.Rows(lgLineStart & ":" & lgLineCount), Microsoft.Office.Interop.Excel.Range).Group()
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in CollapseByLevel")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one cell as either a number or text. Unless blForceText is set, the text is parsed by
    ''' ConvertStrToDbl, which reports through blIsNumber whether parsing succeeded. Numbers get an
    ''' integer or two-decimal format, and anything else is stored as literal text.
    ''' </summary>
    Public Sub WirteValueXLS(ByRef exSheet As Microsoft.Office.Interop.Excel.Worksheet, stSeparator As String, stValueText As String, lgPosLigne As Integer, lgPosColunm As Integer, Optional blForceText As Boolean = False)
        Try
            Dim objIndex As Microsoft.Office.Interop.Excel.Range = CType(exSheet.Cells(lgPosLigne, lgPosColunm), Microsoft.Office.Interop.Excel.Range)

            Dim blIsNumber As Boolean
            Dim dbNumber As Double
            If blForceText = True Then
                blIsNumber = False
            Else
                dbNumber = myPDMStandard.mcMath.ConvertStrToDbl(stValueText, Nothing, blIsNumber)
            End If

            If blIsNumber Then
                ' CInt rounds, so a fractional value differs from its rounding and gets "0.00";
                ' for example 2.5 becomes 2 and is formatted "0.00", while 4.0 gets "0". A value
                ' outside the Integer range makes CInt throw, which is logged, and the cell is
                ' left unwritten.
                If CInt(dbNumber) <> dbNumber Then
                    objIndex.NumberFormat = "0.00"
                Else
                    objIndex.NumberFormat = "0"
                End If
                objIndex.FormulaR1C1 = dbNumber
            Else
                ' The text format is set before the value, so Excel keeps the string as typed
                ' instead of converting it to a number or date.
                objIndex.NumberFormat = "@"
                objIndex.FormulaR1C1 = stValueText
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans WirteValueXLS")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Draws borders over the rectangle from (lgStartLigne, lgStartColunm) to (lgEndLigne,
    ''' lgEndColunm) and then autofits the columns in that span.
    ''' </summary>
    Public Sub TableXLS(ByRef exSheet As Microsoft.Office.Interop.Excel.Worksheet, lgStartLigne As Integer, lgStartColunm As Integer, lgEndLigne As Integer, lgEndColunm As Integer)
        Dim lgI As Integer
        Try

            Dim exRange As Microsoft.Office.Interop.Excel.Range = exSheet.Range(exSheet.Cells(lgStartLigne, lgStartColunm), exSheet.Cells(lgEndLigne, lgEndColunm))

            ' First pass: removes diagonals and gives every outer edge and inner line a thin
            ' continuous border.
            exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            ' Second pass: the four outer edges are set to medium weight, so the final result is a
            ' thin inner grid inside a medium frame.
            exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With
            With exRange.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            End With

            ' auto
            For lgI = lgStartColunm To lgEndColunm
                ' Column lgI is taken as an entire column, so EntireRow covers every row and row
                ' heights are fitted as well as the column width.
                With CType(exSheet.Columns(lgI, System.Reflection.Missing.Value), Microsoft.Office.Interop.Excel.Range)
                    .EntireColumn.AutoFit()
                    .EntireRow.AutoFit()
                End With
            Next

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans TableXLS")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Get the regional decimal separator (ie: ".", ",", etc...)
    ''' </summary>
    Friend Function _GetCurrencyDecimalSeparator() As String
        ' CStr formats with the current culture, so the second character of 1.5 as text is the
        ' separator; for example, "1,5" yields ",".
        Try
            Return Mid(CStr(1.5), 2, 1)
        Catch
            ' Only reached if the formatting above throws; falls back to the culture's currency
            ' decimal separator.
            Return CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        End Try
    End Function

    ''' <summary>
    ''' By default ends only Excel processes that have no main window, such as instances left
    ''' running by automation. Passing False ends every Excel process. An exception on one process
    ''' stops the loop and is logged.
    ''' </summary>
    Public Sub KillExcel(Optional OnlyHiddenProcesses As Boolean = True)

        Try
            For Each excelProc As Process In Process.GetProcessesByName("Excel")
                ' Or evaluates both sides. Either a missing window (handle 0) or the all-processes
                ' mode selects the process.
                If excelProc.MainWindowHandle = 0 Or OnlyHiddenProcesses = False Then
                    excelProc.Kill()
                End If
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans KillExcel")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region


#Region "TreeListViewFuncations"

#Region "ContexteMenu"
    ''' <summary>
    ''' Sets menu and toolbar availability from the current selection each time the menu opens. One
    ''' SolidWorks file gets file, drawing and PDF actions according to what it has. A single
    ''' non-SolidWorks entry can still be opened. Several files can be opened or added. With no
    ''' selection everything is disabled except swftsbAddToList, which is left as it was.
    ''' </summary>
    Private Sub cmsMainMenu_Opening(sender As Object, e As CancelEventArgs) Handles cmsMainMenu.Opening
        Dim lstSelectedFile As New List(Of ePDMSWModel)
        Dim oeDrawPDMFile As ePDMSWModel
        Try
            lstSelectedFile = GetSelectedePdmFiles()
            If lstSelectedFile.Count <> 0 Then
                If lstSelectedFile.Count = 1 Then

                    oeDrawPDMFile = lstSelectedFile(0)
                    If oeDrawPDMFile IsNot Nothing Then
                        If oeDrawPDMFile.IsSWFile Then
                            tsmiOpenFile.Enabled = True
                            tsmiGoTo.Enabled = True
                            tsmiOpen2D.Enabled = (oeDrawPDMFile.Drawing IsNot Nothing)
                            tsmiPrintDRW.Enabled = (oeDrawPDMFile.Drawing IsNot Nothing)
                            swftsbAdd2DToList.Enabled = (oeDrawPDMFile.Drawing IsNot Nothing)
                            swftsbAddToList.Enabled = True


                            ' Open PDF is disabled first and enabled only if some drawing has a
                            ' PDF file that exists on disk; the first one found ends the search.
                            tsmiOpenPDF.Enabled = False
                            If oeDrawPDMFile.DrawingList IsNot Nothing Then
                                For Each oeDrwFile As ePDMSWDrawing In oeDrawPDMFile.DrawingList
                                    If oeDrwFile.PDFFile IsNot Nothing Then
                                        If IO.File.Exists(oeDrwFile.PDFFile.FullPath) Then
                                            tsmiOpenPDF.Enabled = True
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                            If oeDrawPDMFile.DocumentType = ePDMSWDoc.SolidWorksDocumentType.Assembly Then
                                ' For assemblies, state image 1 enables Collapse All, and any
                                ' other state enables Expand All, so only one of the two is
                                ' offered.
                                If oListView.SelectedItems(0).StateImageIndex = 1 Then
                                    tsmiCollapseAll.Enabled = True
                                    tsmiExpandAll.Enabled = False
                                Else
                                    tsmiCollapseAll.Enabled = False
                                    tsmiExpandAll.Enabled = True
                                End If
                            Else
                                tsmiCollapseAll.Enabled = False
                                tsmiExpandAll.Enabled = False
                            End If
                        Else
                            tsmiCollapseAll.Enabled = False
                            tsmiExpandAll.Enabled = False

                            tsmiOpenFile.Enabled = True
                            tsmiGoTo.Enabled = True
                            tsmiOpen2D.Enabled = False
                            tsmiPrintDRW.Enabled = False
                            tsmiOpenPDF.Enabled = False
                            swftsbAdd2DToList.Enabled = False
                            swftsbAddToList.Enabled = True

                        End If
                    Else
                        ' The selected row has no model in its Tag; only adding to the list stays
                        ' available.
                        tsmiOpenFile.Enabled = False
                        tsmiGoTo.Enabled = False
                        tsmiOpen2D.Enabled = False
                        tsmiPrintDRW.Enabled = False
                        tsmiOpenPDF.Enabled = False
                        swftsbAdd2DToList.Enabled = False
                        swftsbAddToList.Enabled = True


                    End If

                Else

                    ' With several rows selected, drawing-specific actions are off because they
                    ' need a single file.
                    tsmiOpenFile.Enabled = True
                    tsmiGoTo.Enabled = False
                    tsmiOpen2D.Enabled = False
                    tsmiPrintDRW.Enabled = False
                    tsmiOpenPDF.Enabled = False
                    tsmiCollapseAll.Enabled = False
                    tsmiExpandAll.Enabled = False
                    swftsbAdd2DToList.Enabled = True
                    swftsbAddToList.Enabled = True


                End If
            Else
                tsmiOpenFile.Enabled = False
                tsmiGoTo.Enabled = False
                tsmiOpen2D.Enabled = False
                tsmiPrintDRW.Enabled = False
                tsmiOpenPDF.Enabled = False
                tsmiCollapseAll.Enabled = False
                tsmiExpandAll.Enabled = False
                swftsbAdd2DToList.Enabled = False

            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans cmsMainMenu_Opening")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Collects the model stored in the Tag of each selected row's first subitem, in selection
    ''' order. Empty Tags are kept as Nothing entries. On an exception it logs and returns Nothing.
    ''' </summary>
    Private Function GetSelectedePdmFiles() As List(Of ePDMSWModel)
        Try
            Dim lstPDMFiles As New List(Of ePDMSWModel)
            If oListView.SelectedItems.Count <> 0 Then
                For i As Integer = 0 To oListView.SelectedItems.Count - 1
                    Dim oPdmFile As ePDMSWModel = oListView.SelectedItems(i).SubItems(0).Tag
                    lstPDMFiles.Add(oPdmFile)
                Next
            End If
            Return lstPDMFiles
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans GetSelectedePdmFiles")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Same as GetSelectedePdmFiles but over every row, and rows whose Tag holds no model are
    ''' skipped.
    ''' </summary>
    Private Function GeAllPdmFiles() As List(Of ePDMSWModel)
        Try
            Dim lstPDMFiles As New List(Of ePDMSWModel)
            If oListView.Items.Count <> 0 Then
                For i As Integer = 0 To oListView.Items.Count - 1
                    Dim oPdmFile As ePDMSWModel = oListView.Items(i).SubItems(0).Tag
                    If oPdmFile IsNot Nothing Then
                        lstPDMFiles.Add(oPdmFile)
                    End If
                Next
            End If
            Return lstPDMFiles
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans GeAllPdmFiles")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Asks the shell to open each selected file with its associated application.
    ''' </summary>
    Private Sub tsmiOpenFile_Click(sender As Object, e As EventArgs) Handles tsmiOpenFile.Click
        Dim lstPDMFiles As New List(Of ePDMSWModel)
        Try
            lstPDMFiles = GetSelectedePdmFiles()

            If lstPDMFiles.Count <> 0 Then
                Dim oPDMFile As ePDMSWModel
                For i As Integer = 0 To lstPDMFiles.Count - 1
                    Using oPdmNomenclatureProcess As New Process
                        oPDMFile = lstPDMFiles(i)

                        ' An entry that is Nothing throws here, which stops the remaining files
                        ' from being opened; the error is logged.
                        oPdmNomenclatureProcess.StartInfo.FileName = oPDMFile.FullPath
                        oPdmNomenclatureProcess.StartInfo.Verb = "open"
                        ' Disposing the Process object after Start releases only the handle, and
                        ' the launched application keeps running.
                        oPdmNomenclatureProcess.Start()
                    End Using
                Next
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans tsmiOpenFile_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

#End Region
End Class
End Namespace

' Reads SolidWorks drawing files through the Document Manager API to list sheet sizes, check which
' part configurations the views show, collect referenced documents and export bill-of-materials
' tables to CSV. Each public method first uses the shared ClDmDocument to confirm the file is a
' drawing, then opens it through that same object. Where the method opened the drawing, it closes
' it again on its way out, including error paths. Errors are written to the rd_Global log and
' turned into a plain False, Nothing or 0 result rather than passed to the caller.
Imports SolidWorks.Interop.swdocumentmgr
Imports myPDMStandard2013

Namespace myPDMSWManager
    ''' <summary>
    ''' Holds no per-drawing state, so one instance can serve any number of drawings one after
    ''' another; every method opens and closes its own document.
    ''' </summary>
    Public Class ClDmDrawing
        Inherits SWdocumentMgrShared

        ''' <summary>
        ''' Supplied by the caller and used by every method to classify a path and to open
        ''' documents.
        ''' </summary>
        Dim mcDocument As ClDmDocument
        ''' <summary>
        ''' Used only to get the search options that GetAllExternalReferences4 needs when it
        ''' resolves reference paths.
        ''' </summary>
        Private pswDataManager As SolidWorks.Interop.swdocumentmgr.SwDMApplication

        ''' <summary>
        ''' One sheet's name with the width and height read from GetSheetProperties.
        ''' </summary>
        Public Class SheetFormat
            Public Property name As String
            Public Property sheetWidth As Double
            Public Property sheetHeight As Double
        End Class

        ''' <summary>
        ''' Only stores the two references. A Nothing oDocument is not caught here; it fails inside
        ''' the first method call, where it is logged and returns the failure value.
        ''' </summary>
        Sub New(ByRef swDataManager As SolidWorks.Interop.swdocumentmgr.SwDMApplication, ByRef oDocument As ClDmDocument)
            mcDocument = oDocument
            pswDataManager = swDataManager
        End Sub

        ''' <summary>
        ''' Fills size with one entry per sheet, in the order GetSheetNames returns them. size is
        ''' replaced only after the drawing opens, so an early False leaves the caller's list
        ''' untouched. A failure part-way returns False with the sheets already read still in size.
        ''' </summary>
        Public Function GetSizeSheets(_PathFile As String, ByRef size As List(Of SheetFormat)) As Boolean
            '---------------------------------------------------------
            Dim swDMDoc As SwDMDocument13 = Nothing
            '---------------------------------------------------------
            Try
                If mcDocument.GetDocumentTypeByName(_PathFile) <> SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing Then Return False

                '-----------------------------------
                swDMDoc = mcDocument.GetDocument(_PathFile, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
                If swDMDoc Is Nothing Then Return False
                '-----------------------------------
                Dim myCount As Integer = swDMDoc.GetSheetCount
                Dim mySheets() As String = swDMDoc.GetSheetNames()
                '------------------------------------------------
                size = New List(Of SheetFormat)
                ' LBound/UBound follow the array's own bounds. A Nothing array makes them throw,
                ' which ends in the Catch and returns False.
                For i As Integer = LBound(mySheets) To UBound(mySheets)
                    Dim thisSheetName As String = mySheets(i)
                    '------------------------------------------------
                    Dim thisFormat As String = ""
                    swDMDoc.GetSheetFormatPath(thisSheetName, thisFormat)
                    '------------------------------------------------
                    Dim myObject As Object = New Object
                    ' The properties come back as an Object, and the next lines convert them to a
                    ' Double array. Index 1 is taken as width and index 2 as height. A result that
                    ' is not a Double array throws during the conversion and is logged.
                    swDMDoc.GetSheetProperties(thisSheetName, myObject)
                    '------------------------------------------------
                    Dim mySheetProperties() As Double = myObject
                    '------------------------------------------------
                    Dim thisSheetFormat As New SheetFormat With {
                        .name = thisSheetName,
                        .sheetWidth = mySheetProperties(1),
                        .sheetHeight = mySheetProperties(2)
                        }
                    size.Add(thisSheetFormat)
                Next

                Return True
            Catch ex As Exception
                ' Err is passed along with the exception so the log can also record the VB error
                ' state.
                rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return False
            Finally
                ' Runs on every exit after the open, including the early Return False, so the
                ' drawing is never left open by this method.
                If swDMDoc IsNot Nothing Then
                    swDMDoc.CloseDoc()
                    swDMDoc = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Returns True when any view shows Doc3D in stConfiguration. Only file names are compared,
        ''' not folders, and both comparisons ignore case. For example, a view on
        ''' "C:\A\Part1.SLDPRT" in "Default" matches Doc3D "D:\b\part1.sldprt" with "default". The
        ''' loop stops at the first match.
        ''' </summary>
        Public Function IsConfigIsUsedInDraw(ByVal _PathFile As String, ByVal stConfiguration As String, ByVal Doc3D As String) As Boolean
            '---------------------------------------------------------
            Dim swDMDoc As SwDMDocument13 = Nothing
            '---------------------------------------------------------
            Try
                If mcDocument.GetDocumentTypeByName(_PathFile) <> SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing Then Return False

                '-----------------------------------
                swDMDoc = mcDocument.GetDocument(_PathFile, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
                If swDMDoc Is Nothing Then Return False
                '-----------------------------------
                For Each thisView As ISwDMView In swDMDoc.GetViews()
                    ' A view whose ReferencedDocument is Nothing throws on ToLower; the Catch
                    ' turns that into False for the whole drawing.
                    If System.IO.Path.GetFileName(thisView.ReferencedDocument.ToLower) = System.IO.Path.GetFileName(Doc3D.ToLower) Then
                        If thisView.ReferencedConfiguration.ToLower = stConfiguration.ToLower Then
                            Return True
                        End If
                    End If
                Next

                ' Reached when there are no views or no view matches.
                Return False
            Catch ex As Exception
                rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return False
            Finally
                If swDMDoc IsNot Nothing Then
                    swDMDoc.CloseDoc()
                    swDMDoc = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Opens every external reference of the drawing that still exists on disk and returns the
        ''' opened documents in a Collection. Those documents are not closed here, so the caller
        ''' owns them and must close them. Paths that no longer exist are skipped without notice.
        ''' Nothing is returned when the file is not a drawing, cannot be opened, has no references,
        ''' or an error occurs.
        ''' </summary>
        Public Function GetReferencedDocumentsInDrawing(ByVal PathName As String) As Collection
            Dim myDrawing As SwDMDocument13 = Nothing
            Try
                If mcDocument.GetDocumentTypeByName(PathName) <> SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing Then Return Nothing
                '----------------------------------------------------------
                myDrawing = mcDocument.GetDocument(PathName, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
                Dim myReferencedDocs As New Collection

                If myDrawing Is Nothing Then Return Nothing

                '----------------------------
                Dim swDmSearchOpt As SwDMSearchOption = pswDataManager.GetSearchOptionObject
                ' These three lists are output arguments that GetAllExternalReferences4 fills with
                ' features whose references are missing, out of date or suppressed.
                Dim swFeatMissRefList As Object = Nothing
                Dim swFeatOutofDateList As Object = Nothing
                Dim swFeatSuppList As Object = Nothing
                '----------------------------------------------
                Dim docNames As Array = myDrawing.GetAllExternalReferences4(swDmSearchOpt, swFeatMissRefList, swFeatOutofDateList, swFeatSuppList)
                ' The Finally block still closes the drawing on this early return.
                If docNames Is Nothing Then Return Nothing
                For Each docName As String In docNames
                    If System.IO.File.Exists(docName) Then
                        myReferencedDocs.Add(mcDocument.GetDocument(docName, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail))
                    End If
                Next
                ' Setting the variable to Nothing after closing stops the Finally block from
                ' closing the drawing a second time.
                myDrawing.CloseDoc()
                myDrawing = Nothing

                Return myReferencedDocs
            Catch ex As Exception
                rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Finally
                ' Closes the drawing only when an early return or an exception skipped the normal
                ' close above.
                If myDrawing IsNot Nothing Then myDrawing.CloseDoc()
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes each BOM table to its own UTF-8 file, with cells separated by semicolons, named
        ''' "&lt;drawing base name&gt;-&lt;table name&gt;.csv" in FolderName. For example,
        ''' "C:\x\Frame.SLDDRW" with table "BOM1" and folder "D:\out" gives "D:\out\Frame-BOM1.csv".
        ''' The method returns the number of BOM tables. It returns 0 when the file is not a
        ''' drawing, cannot be opened or has no BOM tables, and also after any error, even if some
        ''' files were already written.
        ''' </summary>
        Public Function ExportBomTable(ByVal PathName As String, ByVal FolderName As String) As Integer
            Dim myCont As Integer = 0
            Dim swDmDoc As SwDMDocument13 = Nothing
            Dim TmoFile As System.IO.StreamWriter = Nothing

            Try
                ' myCont is still 0 at this point, so every early exit reports no tables.
                If mcDocument.GetDocumentTypeByName(PathName) <> SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing Then Return myCont
                '----------------------------------------------------------
                swDmDoc = mcDocument.GetDocument(PathName, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
                If swDmDoc Is Nothing Then Return myCont
                Dim tableNames As Array = swDmDoc.GetTableNames(SolidWorks.Interop.swdocumentmgr.SwDmTableType.swDmTableTypeBOM)
                If tableNames Is Nothing Then Return myCont
                '-----------------------------------------
                Dim swDmTabCsv As SwDMTable3
                Dim sCsvline As String
                Dim stCell_Value As String
                '----------------------------------------------
                Dim csvFile As String = System.IO.Path.Combine(FolderName, System.IO.Path.GetFileNameWithoutExtension(PathName))
                Dim csvFileName As String = ""
                '----------------------------------------------
                myCont = tableNames.Length
                '----------------------------------------------
                For Each tname As String In tableNames
                    ' myCont already holds the table count before any file is written, so the
                    ' count is not the number of files actually produced; a failure part-way goes
                    ' to the Catch and returns 0.
                    swDmTabCsv = swDmDoc.GetTable(tname)
                    csvFileName = csvFile & "-" & tname & ".csv"
                    ' If an existing file is locked, Delete throws and the export stops with 0.
                    If System.IO.File.Exists(csvFileName) Then System.IO.File.Delete(csvFileName)
                    '-------------------------------------------------------------------------------
                    TmoFile = New System.IO.StreamWriter(csvFileName, False, System.Text.Encoding.UTF8)
                    sCsvline = ""
                    stCell_Value = ""
                    ' Each table row becomes one line. Cells are joined with ";" after FormatCSV,
                    ' so the row ["1", "Bolt; M6", "2"] is written as 1;"Bolt; M6";2.
                    For irow As Integer = 0 To swDmTabCsv.GetRowCount - 1
                        sCsvline = ""
                        For iCol As Integer = 0 To swDmTabCsv.GetColumnCount - 1
                            swDmTabCsv.GetCellText(irow, iCol, stCell_Value)
                            stCell_Value = FormatCSV(stCell_Value, ";")
                            '--------------------------------------------------------------
                            sCsvline = IIf(sCsvline = "", stCell_Value, sCsvline & ";" & stCell_Value).ToString
                        Next
                        '--------------------------------------------------------------
                        TmoFile.WriteLine(sCsvline)
                    Next
                    '--------------------------------------------------------------
                    TmoFile.Close()
                    ' Setting the writer to Nothing after closing stops the Finally block from
                    ' closing the file a second time.
                    TmoFile = Nothing
                Next
                swDmDoc.CloseDoc()
                swDmDoc = Nothing

                Return myCont
            Catch ex As Exception
                rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Finally
                ' Closes a writer left open when a write throws mid-table, then the drawing.
                If TmoFile IsNot Nothing Then TmoFile.Close()
                If swDmDoc IsNot Nothing Then swDmDoc.CloseDoc()
            End Try
            ' Reached only after an exception has been caught and logged.
            Return 0
        End Function
        ''' <summary>
        ''' Works like ExportBomTable but also appends each CSV path to stCSVPathNames, which the
        ''' caller must supply as a non-Nothing list. Paths added before an error stay in the list
        ''' even though the method then returns 0.
        ''' </summary>
        Public Function ExportBomTable2(ByVal PathName As String, ByVal FolderName As String, ByRef stCSVPathNames As ArrayList) As Integer
            Dim myCont As Integer = 0
            Dim swDmDoc As SwDMDocument13 = Nothing
            Dim TmoFile As System.IO.StreamWriter = Nothing

            Try
                If mcDocument.GetDocumentTypeByName(PathName) <> SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing Then Return myCont
                '----------------------------------------------------------
                swDmDoc = mcDocument.GetDocument(PathName, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
                If swDmDoc Is Nothing Then Return myCont
                Dim tableNames As Array = swDmDoc.GetTableNames(SolidWorks.Interop.swdocumentmgr.SwDmTableType.swDmTableTypeBOM)
                If tableNames Is Nothing Then Return myCont
                '-----------------------------------------
                Dim swDmTabCsv As SwDMTable3
                Dim sCsvline As String
                Dim stCell_Value As String
                '----------------------------------------------
                Dim csvFile As String = System.IO.Path.Combine(FolderName, System.IO.Path.GetFileNameWithoutExtension(PathName))
                Dim csvFileName As String = ""
                '----------------------------------------------
                myCont = tableNames.Length
                '----------------------------------------------
                For Each tname As String In tableNames
                    swDmTabCsv = swDmDoc.GetTable(tname)
                    csvFileName = csvFile & "-" & tname & ".csv"
                    If System.IO.File.Exists(csvFileName) Then System.IO.File.Delete(csvFileName)
                    '-------------------------------------------------------------------------------
                    TmoFile = New System.IO.StreamWriter(csvFileName, False, System.Text.Encoding.UTF8)
                    sCsvline = ""
                    stCell_Value = ""
                    For irow As Integer = 0 To swDmTabCsv.GetRowCount - 1
                        sCsvline = ""
                        For iCol As Integer = 0 To swDmTabCsv.GetColumnCount - 1
                            swDmTabCsv.GetCellText(irow, iCol, stCell_Value)
                            stCell_Value = FormatCSV(stCell_Value, ";")
                            '--------------------------------------------------------------
                            sCsvline = IIf(sCsvline = "", stCell_Value, sCsvline & ";" & stCell_Value).ToString
                        Next
                        '--------------------------------------------------------------
                        TmoFile.WriteLine(sCsvline)
                    Next
                    '--------------------------------------------------------------
                    TmoFile.Close()
                    TmoFile = Nothing
                    ' A path is added only after its writer is closed, so every listed file is
                    ' complete.
                    stCSVPathNames.Add(csvFileName)
                Next
                swDmDoc.CloseDoc()
                swDmDoc = Nothing

                Return myCont
            Catch ex As Exception
                rd_Global.GetRDStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Finally
                If TmoFile IsNot Nothing Then TmoFile.Close()
                If swDmDoc IsNot Nothing Then swDmDoc.CloseDoc()
            End Try
            Return 0
        End Function
        ''' <summary>
        ''' Quotes one cell for the CSV output. Text containing a double quote is wrapped in quotes
        ''' with inner quotes doubled, so He said "x" becomes "He said ""x""". Text that only
        ''' contains the separator is wrapped as it is, so a;b becomes "a;b". Any other text is
        ''' returned unchanged.
        ''' </summary>
        Private Function FormatCSV(stText As String, stSeparator As String) As String
            If stText.IndexOf("""") >= 0 Then
                stText = """" & stText.Replace("""", """""") & """"
            ElseIf stText.IndexOf(stSeparator) >= 0 Then
                stText = """" & stText & """"
            End If

            Return stText
        End Function
    End Class
End Namespace

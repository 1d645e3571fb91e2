' Drives a SolidWorks session to print part, assembly and drawing files, with printer, paper,
' orientation, scale and colour taken from DocPrintTaskConfigData settings and XML mapping
' streams. After construction, SWGenerate is the per-file entry point: it starts SolidWorks
' through InitSW when needed, opens the file with OpenDocSW and hands it to PrintDoc, which
' dispatches to Process3DFile or Process2DFile and restarts SolidWorks and retries once when
' processing throws. Drawings are printed sheet by sheet: GetFormatSizeName classifies each
' sheet's size, ActivePrinter resolves the printer and configures the page setup, and
' PrintThisSheet sends the job. The session in g_swApp and the process in oProcessSW are shared by
' all methods, and InitSW saves user preference values that Release writes back before closing
' SolidWorks.
Imports myPDMStandard2013
Imports myPDMSWManager.myPDMSolidWorks
Imports myPDMSWManager
Imports System.Threading
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports Microsoft.Win32
Imports System.Xml
Imports System.IO
Imports System.Drawing.Printing

Public Class ClPrintSW
    ''' <summary>
    ''' SolidWorks session shared by every method; SWGenerate starts one through InitSW when it is
    ''' Nothing, and Release sets it back to Nothing so the next call starts a fresh session.
    ''' </summary>
    Public Property g_swApp As SldWorks
    ''' <summary>
    ''' Process handle passed to GetSolidWorks3 in InitSW; Release kills it as a last resort, with
    ''' any failure, including a Nothing handle, swallowed.
    ''' </summary>
    Private oProcessSW As Process
    Private myPDMStandard As myPDMStandard2013.Standard
    Private myCADSolidWorks As myPDMSWManager.myPDMSolidWorks.SolidWorks
    Private blModeBatch As Boolean = True
    ''' <summary>
    ''' Print options read throughout: printer choice, orientation, scale, sheet selection, copies,
    ''' rebuild, zoom and wait flags, and the XML streams for printer settings and format mappings.
    ''' </summary>
    Public Property AllSettings As DocPrintTaskConfigData.SettingsPrintSW
    Private stLangue As String
    ''' <summary>
    ''' Preference values read in InitSW before it changes them and written back by Release, so the
    ''' session's settings return to what they were before the batch.
    ''' </summary>
    Private swOptionTiffDPI As Integer
    Private swOptionTiffCapture As Integer
    Private swOptionJPGCapture As Integer

    Dim edmVault As EPDM.Interop.epdm.IEdmVault10
    Enum enmIcones
        Invalide
        Valide
        DocPart
        DocAssembly
        DocDrawing
        DocUnKnow
        DocDXF
        DocDWG
        ResultSucces
        ResultFeild
        ResultWarning
        SolidWorks
    End Enum
    ''' <summary>
    ''' Version text from the constructor; InitSW parses it into the helper's version enum.
    ''' </summary>
    Private _SwVersion As String
    ''' <summary>
    ''' Only stores its arguments and builds the SolidWorks helper bound to the standard log file;
    ''' SolidWorks itself is not started until InitSW runs.
    ''' </summary>
    Public Sub New(ByVal _myPDmstandard As myPDMStandard2013.Standard, ByVal _AllSettings As DocPrintTaskConfigData.SettingsPrintSW, ByVal _edmVault As EPDM.Interop.epdm.IEdmVault10, ByVal SwVersion As String)
        Me.AllSettings = _AllSettings
        myPDMStandard = _myPDmstandard
        edmVault = _edmVault
        myCADSolidWorks = New myPDMSWManager.myPDMSolidWorks.SolidWorks("YOUR_LICENSE_KEY", myPDMStandard.oLogFile)

        stLangue = myPDMStandard.pLanguage
        _SwVersion = SwVersion
    End Sub
    ''' <summary>
    ''' Starts or attaches SolidWorks through the helper and prepares it for unattended printing.
    ''' Must run before any open or print call and before Release, because it saves the preference
    ''' values that Release restores.
    ''' </summary>
    Public Sub InitSW()
        Dim SwVer As myPDMSWManager.myPDMSolidWorks.Application.e_swVersion
        ' A numeric version text is cast to the enum and a non-numeric one falls back to
        ' swV_Undefined; with an empty text SwVer keeps its default value.
        If Not String.IsNullOrEmpty(_SwVersion) Then
            Try
                SwVer = CInt(_SwVersion)
            Catch ex As Exception
                SwVer = myPDMSWManager.myPDMSolidWorks.Application.e_swVersion.swV_Undefined
            End Try
        End If
        ' SwVer goes in the last argument while the first is always swV_Undefined; oProcessSW is
        ' passed along so that Release can kill the process later.
        g_swApp = myCADSolidWorks.mcSolidWorks.GetSolidWorks3(myPDMSWManager.myPDMSolidWorks.Application.e_swVersion.swV_Undefined, swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, True, Nothing, True, oProcessSW, SwVer)
        ' The session is kept visible, with background processing on and a fixed 600 by 600 frame,
        ' for the opens and prints that follow.
        g_swApp.CommandInProgress = True
        g_swApp.EnableBackgroundProcessing = True
        g_swApp.TaskPaneIsPinned = False
        g_swApp.Visible = True
        g_swApp.FrameHeight = 600
        g_swApp.FrameWidth = 600

        ' Current values are saved before anything is changed; otherwise Release would write back
        ' the values set here instead of the earlier ones.
        swOptionTiffCapture = g_swApp.GetUserPreferenceIntegerValue(6)
        swOptionJPGCapture = g_swApp.GetUserPreferenceIntegerValue(7)
        swOptionTiffDPI = g_swApp.GetUserPreferenceIntegerValue(9)
        g_swApp.SetUserPreferenceIntegerValue(7, 1)
        ' Only raises the value: a stored 150 becomes 200, while 300 is left as it is.
        If swOptionTiffDPI < 200 Then g_swApp.SetUserPreferenceIntegerValue(9, 200)

    End Sub
    ''' <summary>
    ''' Closes the session. With blKill False it first restores the saved preferences and asks
    ''' SolidWorks to exit; in both modes it then kills oProcessSW, so a session that ignored
    ''' ExitApp still ends. Every failure is swallowed, so Release can be called on a broken or
    ''' absent session.
    ''' </summary>
    Public Sub Release(Optional blKill As Boolean = False)
        If blKill = False Then
            Try
                If g_swApp IsNot Nothing Then
                    Try
                        g_swApp.SetUserPreferenceIntegerValue(6, swOptionTiffCapture)
                        g_swApp.SetUserPreferenceIntegerValue(7, swOptionJPGCapture)
                        g_swApp.SetUserPreferenceIntegerValue(9, swOptionTiffDPI)

                        g_swApp.ExitApp()
                        g_swApp = Nothing
                    Catch ex As Exception

                    End Try
                End If

            Catch ex As Exception

            End Try
        End If

        ' Runs even after a clean ExitApp; if the process has already ended or was never set, the
        ' exception is ignored.
        Try
            'Kill du process SolidWorks, si fermeture ne fonctionne pas
            oProcessSW.Kill()
        Catch ex As Exception

        End Try
        ' Clearing the reference makes the next SWGenerate call start SolidWorks again through
        ' InitSW.
        g_swApp = Nothing

    End Sub
    ''' <summary>
    ''' Opens and prints one document. If the first open returns Nothing, SolidWorks is restarted
    ''' once and the open retried. Messages from the retry go to stCommentConvert and, if it also
    ''' fails, to stErrorComment. Any exception is logged, added to stErrorComment, and returns False.
    ''' </summary>
    Public Function SWGenerate(ByVal v_sSourceFullPath As String, ByRef stCommentConvert As String, ByRef stErrorComment As String) As Boolean
        Dim blRestart, retPrint As Boolean
        myPDMStandard.myCAD_WriteInLog("-------------------------------------")
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg069"))
        Try
            '2017-0429 ajout restart si besoin
            Dim stErrTempo As String = "" 'Blocage affichage du message d'erreur celui-ci sera affiché en fin de traitement
            ' Lazy start: the first call, or the first after a Release, brings up SolidWorks.
            If g_swApp Is Nothing Then Call InitSW()
            ' OpenDocSW's blRestart is not consulted here; any Nothing result triggers one full
            ' restart and a second attempt.
            Dim swTempDoc As ModelDoc2 = CType(OpenDocSW(v_sSourceFullPath, stCommentConvert, blRestart), ModelDoc2)
            If swTempDoc Is Nothing Then
                Call Release()
                Call InitSW()
                ' The retry writes into stErrTempo so its messages can go to both outputs: always
                ' to stCommentConvert and, only on a second failure, to stErrorComment.
                swTempDoc = CType(OpenDocSW(v_sSourceFullPath, stErrTempo, blRestart), ModelDoc2)
                stCommentConvert = stCommentConvert & stErrTempo
                If swTempDoc Is Nothing Then
                    stErrorComment = stErrorComment & stErrTempo
                    Return False
                End If
            End If
            ' The processing methods close the document themselves; only the reference is dropped
            ' below.
            retPrint = PrintDoc(swTempDoc, stCommentConvert, stErrorComment)
            ' Turned off after each print; OpenDocSW turns it back on before the next open.
            g_swApp.EnableBackgroundProcessing = False
            swTempDoc = Nothing
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg071"))
            Return retPrint
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("SWGenerate")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            ' Exceptions from the restart, the open or the print end here and report the file as
            ' failed.
            stErrorComment = stErrorComment & "<BR>" & ex.Message
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Opens a file in the current session and waits until SolidWorks finishes loading it. The
    ''' helper reports problems as text: the marker TryCatchErreur means the open itself crashed and
    ''' sets blRestart True without logging, while any other text is cleaned and logged as an
    ''' ordinary open failure with blRestart False. The declared return type is ModelDoc, and
    ''' callers cast the result to ModelDoc2.
    ''' </summary>
    Public Function OpenDocSW(ByVal stPath As String, ByRef stCommentConvert As String, ByRef blRestart As Boolean) As Global.SolidWorks.Interop.sldworks.ModelDoc
        Dim swModelDoc As ModelDoc2 = Nothing
        blRestart = False
        Try
            g_swApp.EnableBackgroundProcessing = True
            If Not g_swApp.Visible Then g_swApp.Visible = True
            Dim stErrorTempo As String = ""
            ' ViewOnly from the settings is passed to the helper's open call, along with the log
            ' file for its own messages.
            swModelDoc = myCADSolidWorks.mcSolidWorks.OpenDocument2(g_swApp, stPath, stErrorTempo, myPDMStandard.oLogFile, True, True, AllSettings.ViewOnly)
            If swModelDoc Is Nothing Then
                If stErrorTempo = "TryCatchErreur" Then 'In case of crash
                    blRestart = True
                Else
                    ' Removes the helper's section labels, so "Errors : x" becomes "x" before it
                    ' is prefixed with the translated message.
                    stErrorTempo = Replace(Replace(stErrorTempo, "Errors : ", ""), "Warnings : ", "")
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg064") & stErrorTempo)
                    ' Entries in the comment strings are separated by <BR> throughout this class.
                    stCommentConvert = stCommentConvert & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg064") & stErrorTempo
                    blRestart = False
                End If

                Return Nothing
            End If

            ' The document is activated by path so that later calls working on the active
            ' document, such as SetThickness through g_swApp.ActiveDoc, act on this file.
            g_swApp.ActivateDoc(stPath)
            ' Polls every 5 ms with no time limit; a document whose background processing never
            ' completes keeps this loop running.
            Do While Not g_swApp.IsBackgroundProcessingCompleted(stPath)
                System.Threading.Thread.Sleep(5)
            Loop
            ' Collapses the FeatureManager pane to width 0.
            swModelDoc.SetFeatureManagerWidth(0)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("OpenDocSW")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return swModelDoc
    End Function
    ''' <summary>
    ''' Prints an open document according to its type and owns the in-process recovery: if
    ''' processing throws, it restarts SolidWorks, reopens the file by path and processes it once
    ''' more. Document types other than part, assembly and drawing fall through with False.
    ''' </summary>
    Public Function PrintDoc(swTempDoc As ModelDoc2, ByRef stComments As String, ByRef stErrorComments As String) As Boolean
        Dim stDocPath As String
        Dim alNewFiles As ArrayList
        Dim inTypeDoc As swDocumentTypes_e
        Dim blSucces As Boolean
        Dim blRestart As Boolean
        ' Type and path are read before processing because a restart invalidates swTempDoc and the
        ' retry has to reopen the file by path.
        inTypeDoc = swTempDoc.GetType
        stDocPath = swTempDoc.GetPathName
        'Appel de l'action en fonction du fichier
        Try
            ' Lets pending window messages run before processing starts.
            System.Windows.Forms.Application.DoEvents()


            Try
                Select Case inTypeDoc
                    Case swDocumentTypes_e.swDocASSEMBLY, swDocumentTypes_e.swDocPART
                        blSucces = Process3DFile(swTempDoc, inTypeDoc, stComments, alNewFiles)
                    Case swDocumentTypes_e.swDocDRAWING
                        blSucces = Process2DFile(swTempDoc, inTypeDoc, stComments, alNewFiles)
                End Select
            Catch ex As Exception
                Try
                    Call Release()
                    Call InitSW()
                    '2017.04.18 : Ajout Restart
                    Dim stErrTempo As String = ""
                    ' stErrTempo collects open messages from both reopen attempts and goes to
                    ' stErrorComments only if the document still cannot be opened.
                    swTempDoc = CType(OpenDocSW(stDocPath, stErrTempo, blRestart), ModelDoc2)
                    ' A crash during the reopen calls Release(True), which skips the graceful exit
                    ' and preference restore and only kills the process, before one more start and
                    ' open.
                    If blRestart Then
                        Call Release(True)
                        Call InitSW()
                        swTempDoc = CType(OpenDocSW(stDocPath, stErrTempo, blRestart), ModelDoc2)
                    End If
                    If swTempDoc Is Nothing Then
                        stErrorComments = stErrorComments & stErrTempo
                        Return False
                    End If
                    Select Case inTypeDoc
                        Case swDocumentTypes_e.swDocASSEMBLY, swDocumentTypes_e.swDocPART
                            blSucces = Process3DFile(swTempDoc, inTypeDoc, stComments, alNewFiles)
                        Case swDocumentTypes_e.swDocDRAWING
                            blSucces = Process2DFile(swTempDoc, inTypeDoc, stComments, alNewFiles)
                    End Select
                    ' The retried result is returned directly; an exception during the retry goes
                    ' to the handler below.
                    Return blSucces
                Catch ex1 As Exception
                    ' The logged text uses the message of the first exception, ex. SolidWorks is
                    ' restarted again so the next file starts with a fresh session, and the method
                    ' then returns blSucces.
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg070") & ": " & ex.Message)
                    stErrorComments = stErrorComments & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg070") & ": " & ex.Message
                    Call Release()
                    Call InitSW()
                End Try
            End Try
            Return blSucces
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Prints a part or assembly as one job. Properties, rebuild, zoom and wait are applied first
    ''' so the printed view reflects them; ActivePrinter then sets the document's printer and page
    ''' setup, and PrintDirect sends it. The document is closed whether or not it printed, and True
    ''' is returned in both cases, with the outcome only reported in stComments. Exceptions are
    ''' logged, appended to stComments and give False.
    ''' </summary>
    Public Function Process3DFile(swModelDoc As ModelDoc2, inTypeDoc As swDocumentTypes_e, ByRef stComments As String, ByRef alNewFiles As ArrayList) As Boolean
        Dim dbScale As Double
        Try

            myPDMStandard.myCAD_WriteInLog("Print 3D file : " & swModelDoc.GetPathName)
            Dim swPrintDoc As PrinterSettings = New PrinterSettings

            Dim swPageSetup As Global.SolidWorks.Interop.sldworks.PageSetup = swModelDoc.PageSetup

            If swModelDoc Is Nothing Then
                stComments = myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg010")
                Return False
            End If
            If AllSettings.UpdateProperties = True Then
                Call CreateProperties(swModelDoc)
            End If
            If AllSettings.Rebuild Then swModelDoc.EditRebuild3()
            If AllSettings.ZoomToFit Then swModelDoc.ViewZoomtofit2()
            If AllSettings.WaitValue > 0 Then
                myPDMStandard.mcStandard.Wait(AllSettings.WaitValue)
            End If

            Select Case inTypeDoc
                Case swDocumentTypes_e.swDocPART
                    ' dbScale is only an output here; Part and Assembly select the per-type
                    ' printer entries in the XML settings.
                    swPrintDoc = ActivePrinter(swModelDoc, swPageSetup, frmDocPrintOptionSW.enFormatSize.Part, dbScale)
                Case swDocumentTypes_e.swDocASSEMBLY
                    swPrintDoc = ActivePrinter(swModelDoc, swPageSetup, frmDocPrintOptionSW.enFormatSize.Assembly, dbScale)
            End Select

            ' Assignment, not append: whatever the caller had built in this string is replaced by
            ' the title and printer name.
            stComments = swModelDoc.GetTitle & " to '" & swModelDoc.Printer & "'"
            ' Nothing from ActivePrinter means no printer is configured or the named one is not
            ' valid; the document is then reported as not printed.
            If Not swPrintDoc Is Nothing Then
                Call swModelDoc.PrintDirect()
                stComments = stComments & " - " & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg013")
            Else
                stComments = stComments & " - " & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg012")
            End If
            Call g_swApp.CloseDoc(swModelDoc.GetPathName)
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Process3DFile")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            stComments = stComments & ex.Message
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Prints a drawing sheet by sheet, starting from the first sheet and moving on with
    ''' GetNextSheet. Each sheet is filtered by GetPrintThisSheet and printed by PrintThisSheet,
    ''' whose 1, 0 or -1 result becomes a line in stComments. Returns False if any selected sheet
    ''' was cancelled or failed; skipped sheets, and a drawing with no selected sheet at all, still
    ''' give True.
    ''' </summary>
    Public Function Process2DFile(swModelDoc As ModelDoc2, inTypeDoc As swDocumentTypes_e, ByRef stComments As String, ByRef alNewFiles As ArrayList) As Boolean
        Dim swDrawDoc As DrawingDoc
        Dim swSheet As Sheet
        Dim inPage As Integer
        Dim stCurrentSheet As String
        Dim blAllPrinted As Boolean
        Dim inFileToConvert As Integer
        Dim inFormatPlan As frmDocPrintOptionSW.enFormatSize

        Try
            myPDMStandard.myCAD_WriteInLog("Print 2D file : " & swModelDoc.GetPathName)
            If swModelDoc Is Nothing Then
                stComments = myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg010")
                Return False
            End If
            swDrawDoc = CType(swModelDoc, DrawingDoc)
            If AllSettings.UpdateProperties = True Then
                Call CreateProperties(swModelDoc)
            End If

            If AllSettings.WaitValue > 0 Then
                myPDMStandard.mcStandard.Wait(AllSettings.WaitValue)
            End If
            swSheet = swDrawDoc.GetCurrentSheet
            Dim inSheetCount As Integer
            Dim stStartSheetName As String = swSheet.GetName() 'On fige la feuille pour les spécifications multifeuilles
            '2013.02.05 - La feuille active n'était pas toujours la première 
            myCADSolidWorks.mcDrawing.ActivateFirstSheet(swDrawDoc)
            ' Re-read after activation so the loop starts with the first sheet's object, matching
            ' inPage 1.
            swSheet = swDrawDoc.GetCurrentSheet
            '###########################################################################'
            blAllPrinted = True
            ' inPage counts sheets in order and is used both for the sheet-number filter and as
            ' the page passed to PrintOut2; the loop also stops early when GetNextSheet returns
            ' Nothing.
            For inPage = 1 To swDrawDoc.GetSheetCount
                ' The name of the sheet active at open is compared with the current sheet for the
                ' active-sheet option, which is why it was captured before switching to the first
                ' sheet.
                If GetPrintThisSheet(inPage, stStartSheetName, swSheet.GetName) Then
                    Select Case PrintThisSheet(swModelDoc, swSheet, inPage, alNewFiles)
                        Case 0 'CANCEL                                
                            stComments = stComments & "(" & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg011") & " " & inPage.ToString & " - " & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg056") & ") " & Environment.NewLine
                            blAllPrinted = False
                        Case -1 'GESTION ERREUR
                            stComments = stComments & "(" & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg011") & " " & inPage.ToString & " - " & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg012") & ") " & Environment.NewLine
                            blAllPrinted = False
                        Case 1 'IMPRIME                    
                            stComments = stComments & swModelDoc.GetTitle & " to '" & swModelDoc.Printer & "'"
                            stComments = stComments & " (" & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg011") & " " & inPage.ToString & " - " & myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg013") & ") " & Environment.NewLine
                    End Select
                End If
                swSheet = myCADSolidWorks.mcDrawing.GetNextSheet(swDrawDoc)
                If swSheet Is Nothing Then Exit For
            Next
            ' inFileToConvert keeps its initial 0 in this method, so the drawing is closed here.
            If inFileToConvert <> 128 Then Call g_swApp.CloseDoc(swModelDoc.GetPathName)
            Return blAllPrinted
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Process2DFile")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            stComments = stComments & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints the sheet at position inPage of the active drawing. Returns 1 after the print calls,
    ''' 0 when ActivePrinter yields no usable printer, and -1 on any exception; Process2DFile turns
    ''' these into its per-sheet messages. The page setup is configured through ActivePrinter before
    ''' zoom, rebuild, quality and out-of-date waiting are applied, and printing comes last.
    ''' </summary>
    Public Function PrintThisSheet(ByRef swModelDoc As ModelDoc2, ByRef swSheet As Sheet, inPage As Integer, ByRef alNewFiles As ArrayList) As Integer
        Dim swPageSetup As PageSetup
        Dim stFormat As String
        Dim stFormatTenantCompte As String
        Dim inCopy As Integer
        Dim inNumberPrinting As Integer
        Dim inAnswer As Integer
        Dim inConvert As Integer
        Dim stFormatToPrint As String
        Dim dbScale As Double

        Dim inFormatPlan As frmDocPrintOptionSW.enFormatSize
        Dim inFormatImpression As frmDocPrintOptionSW.enFormatSize
        Dim inNumberReplace As Integer
        Dim bPartialFeuil As Boolean
        Dim sFeuil As String

        Dim oPrintDocument As PrintDocument
        Try
            myPDMStandard.myCAD_WriteInLog("Print sheet" & inPage)
            'It is necessary to place UsePageSetup after the Active Sheet
            swModelDoc.Extension.UsePageSetup = 2

            swPageSetup = swModelDoc.PageSetup
            inNumberPrinting = CInt(AllSettings.NumberPrinting)


            'Adjust the thickness in the function
            inFormatImpression = GetFormatSizeName(swSheet)
            Dim PrintDoc As PrinterSettings
            ' GetFormatSizeName above classifies the sheet and, with PrintToFormat, may already
            ' change line thickness settings; ActivePrinter then applies printer, paper size,
            ' orientation and scale for that format.
            PrintDoc = ActivePrinter(swModelDoc, swPageSetup, inFormatImpression, dbScale)
            If PrintDoc Is Nothing Then Return 0
            ' Only the name is used for printing; paper and orientation reach SolidWorks through
            ' the page setup that ActivePrinter changed.
            Dim PrinterName = PrintDoc.PrinterName
            If AllSettings.ZoomToFit Then swModelDoc.ViewZoomtofit2()
            If AllSettings.Rebuild Then swModelDoc.EditRebuild3()
            If AllSettings.PrintQuality Then SetHightQuality(swModelDoc)
            ' WaitEndRebuild treats the document as a drawing; Process2DFile calls this method
            ' with drawings.
            If AllSettings.PrintOutOfDate Then WaitEndRebuild(swModelDoc)

            ' Example with NumberPrinting 3: PrintingType on sends three separate one-copy jobs
            ' for the page, off sends one job asking for 3 copies. With a count of 0 the loop
            ' makes no call at all.
            If AllSettings.PrintingType Then
                For i = 1 To inNumberPrinting
                    swModelDoc.Extension.PrintOut2(inPage, 1, False, PrinterName, "")
                Next
            Else
                swModelDoc.Extension.PrintOut2(inPage, inNumberPrinting, False, PrinterName, "")
            End If

            Return 1
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PrintThisSheet")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Checks every drawing view for an out-of-date model and, if any is found, waits once through
    ''' mcStandard.Wait(5); it triggers no rebuild itself. Views are walked from the second entry
    ''' returned by GetFirstView, since the first is the sheet itself, and a drawing with no view
    ''' after it returns at once.
    ''' </summary>
    Private Sub WaitEndRebuild(ByVal swModelDoc As ModelDoc2)
        Dim swDrawingDoc As DrawingDoc
        Dim ActiveView As Global.SolidWorks.Interop.sldworks.View
        Dim blRebuild As Boolean

        Try

            If swModelDoc Is Nothing Then Exit Sub
            swDrawingDoc = swModelDoc

            ActiveView = swDrawingDoc.GetFirstView
            ActiveView = ActiveView.GetNextView

            If ActiveView Is Nothing Then
                Exit Sub
            End If

            Do Until ActiveView Is Nothing

                If ActiveView.IsModelOutOfDate() Then blRebuild = True
                System.Windows.Forms.Application.DoEvents()

                ActiveView = ActiveView.GetNextView
            Loop

            If blRebuild <> True Then Exit Sub
            ' The wait happens once however many views are out of date.
            myPDMStandard.mcStandard.Wait(5)


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("WaitEndRebuild")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Adjusts display quality before printing. Parts and assemblies get HlrQuality 0 on every
    ''' model view; for drawings, each view after the sheet entry that uses facetted HLR display is
    ''' switched with SetDisplayMode3, keeping its display mode and shaded-edge setting, and
    ''' document toggle 210 is then set. Exceptions are logged and ignored.
    ''' </summary>
    Private Sub SetHightQuality(ByVal swModelDoc As ModelDoc2)
        Dim swDrawingDoc As DrawingDoc
        Dim ActiveView As Global.SolidWorks.Interop.sldworks.View
        Dim swModelView As ModelView


        Try

            If swModelDoc Is Nothing Then Exit Sub
            If swModelDoc.GetType <> swDocumentTypes_e.swDocDRAWING Then

                swModelView = swModelDoc.GetFirstModelView
                If swModelView Is Nothing Then Exit Sub

                Do Until swModelView Is Nothing
                    swModelView.HlrQuality = 0
                    swModelView = swModelView.GetNext
                Loop

            End If


            If swModelDoc.GetType = swDocumentTypes_e.swDocDRAWING Then
                swDrawingDoc = swModelDoc
                ActiveView = swDrawingDoc.GetFirstView
                ActiveView = ActiveView.GetNextView
                If ActiveView Is Nothing Then Exit Sub
                Do Until ActiveView Is Nothing
                    If ActiveView.GetFacettedHlrDisplay = True Then
                        ActiveView.SetDisplayMode3(False, ActiveView.GetDisplayMode2(), False, ActiveView.GetDisplayEdgesInShadedMode())
                    End If
                    ActiveView = ActiveView.GetNextView
                Loop

                Call swModelDoc.SetUserPreferenceToggle(210, True)
            End If


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("SetHightQuality")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    Private Sub PrintFiligrane(ByRef oPrintDocument As PrintDocument)

        Dim inHeight As Integer
        Dim inWidth As Integer
        Dim inHeightPrintDoc As Integer
        Dim inWidthPrintDoc As Integer


        inWidthPrintDoc = oPrintDocument.PrinterSettings.DefaultPageSettings.PaperSize.Width
        inHeightPrintDoc = oPrintDocument.PrinterSettings.DefaultPageSettings.PaperSize.Height

        With oPrintDocument.DefaultPageSettings

            inWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            inHeight = .PaperSize.Height - .Margins.Top

        End With


    End Sub


    ''' <summary>
    ''' Returns the printer paper code stored for a format on a printer, read from the PrinterFormat
    ''' section named after the printer. The format name is found by position: the enum value minus
    ''' one indexes the array, so a value of 2 gives "A3" and the key swfcbFormatA3.Format. A
    ''' missing entry gives the default text 8; an empty result from a failed read makes CInt throw
    ''' to the caller.
    ''' </summary>
    Public Function GetInfosByPrinter(ByVal PrinterName As String, ByVal inFormatSize As frmDocPrintOptionSW.enFormatSize) As Integer
        Dim stFormatTenantCompte As String
        stFormatTenantCompte = (New String() {"A4", "A3", "A2", "A1", "A0", "A", "B", "C", "D", "E", "Other", "C1", "C2", "C3", "C4", "C5", "C6", "Part", "Assembly"})(inFormatSize - 1)


        Return CInt(GetXMLPrinterSetting("PrinterFormat", PrinterName, "swfcbFormat" & stFormatTenantCompte & ".Format", "8"))


    End Function
    ''' <summary>
    ''' Reads one value from the printer-settings XML: element stName inside the stSection child
    ''' whose name attribute equals stKey, or directly under the root when stKey is empty. stValue
    ''' is the fallback for a missing stream, section or element, and any exception gives an empty
    ''' string. The stream is parsed on each call unless the caller passes an already loaded node in
    ''' xmlRootNode, which is also filled for reuse.
    ''' </summary>
    Public Function GetXMLPrinterSetting(ByVal stSection As String, ByVal stKey As String, ByVal stName As String, Optional ByVal stValue As String = "", Optional ByRef xmlRootNode As System.Xml.XmlNode = Nothing) As String
        Dim xmlNoeud As XmlNode
        Dim xmlNoeudFinal As XmlNode
        Dim xmlDoc As XmlDocument
        Dim xmlDonnees As XmlElement
        Dim stFichier As String
        Dim xmlGetNode As XmlNode

        Dim xmlnodeEnfant As XmlNode


        Try
            xmlDoc = New System.Xml.XmlDocument

            If xmlRootNode Is Nothing Then
                If AllSettings.PrinterSetting IsNot Nothing Then
                    Dim inputFS As Stream = AllSettings.PrinterSetting
                    ' Rewinding is needed because the same stream is read again by every call.
                    inputFS.Position = 0
                    xmlDoc.Load(inputFS)
                    xmlRootNode = xmlDoc.DocumentElement
                Else
                    Return stValue
                End If
            End If

            ' XPath attribute matching is case-sensitive, so stKey is first replaced by the stored
            ' spelling of a Settings name that matches it ignoring case; for example "part"
            ' becomes "Part". Without a match stKey is kept as passed.
            For Each xmlnodeEnfant In xmlRootNode.ChildNodes
                If xmlnodeEnfant.Name = "Settings" AndAlso xmlnodeEnfant.Attributes("name").Value.ToLower = stKey.ToLower Then stKey = xmlnodeEnfant.Attributes("name").Value
            Next


            If Not stKey = "" Then
                xmlNoeud = xmlRootNode.SelectSingleNode(stSection & "[@name='" & stKey & "']")
                If xmlNoeud Is Nothing Then
                    Return stValue
                End If

            Else
                xmlNoeud = xmlRootNode
            End If


            xmlNoeudFinal = xmlNoeud.SelectSingleNode(stName)
            If xmlNoeudFinal Is Nothing Then
                Return stValue
            End If

            stValue = xmlNoeudFinal.InnerText

            Return stValue

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetXMLPrinterSetting")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""

        End Try
    End Function
    ''' <summary>
    ''' Chooses a printer and paper for the document and applies them to both a PrinterSettings
    ''' object and the SolidWorks page setup. Printer, orientation, scale and colour come either
    ''' from the single-printer options or, per document type and format, from the XML printer
    ''' settings. Returns the PrinterSettings only when the printer name is valid; an empty name, an
    ''' invalid printer or an exception returns Nothing. dbScale is also an output, where 0 means
    ''' fit to page.
    ''' </summary>
    Public Function ActivePrinter(ByRef swModelDoc As ModelDoc2, ByRef swPageSetup As PageSetup, ByVal inFormatSize As frmDocPrintOptionSW.enFormatSize, ByRef dbScale As Double) As PrinterSettings
        Dim PrintDoc As New PrinterSettings
        Dim allPrintersName As New List(Of String)
        Dim blHorizontal As Boolean
        Dim blHoriSheet As Boolean
        Dim blColor As Boolean
        Dim allThisNames = ""
        Dim stPrinterName As String = ""
        Dim inFormatPrinter As Integer
        Dim OrientationView As swPageSetupOrientation_e

        Try
            '2014.05.30 -> Ajout mapping printing
            allPrintersName.Add("")
            ' The empty first entry shifts the translated comma-separated names so that index n
            ' matches the format enum value n used below.
            allPrintersName.AddRange(myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg066").Split(New Char() {CChar(","c)}))

            Dim InTypeDocument As swDocumentTypes_e

            '2013.06.26 - Lecture du format de la feuille active
            If swModelDoc.GetType = swDocumentTypes_e.swDocDRAWING Then
                Dim swDrawDoc As DrawingDoc
                Dim swSheet As Sheet
                Dim dimPage() As Double
                Dim dbHeight As Double
                Dim dbWidth As Double
                swDrawDoc = swModelDoc
                swSheet = swDrawDoc.GetCurrentSheet
                dimPage = swSheet.GetProperties
                ' Entries 5 and 6 are read as sheet width and height, as in GetFormatSizeName; a
                ' sheet wider than it is tall counts as horizontal for the automatic orientation.
                dbWidth = dimPage(5)
                dbHeight = dimPage(6)
                If dbWidth <= dbHeight Then blHoriSheet = False Else blHoriSheet = True
            End If
            ' Single-printer mode: later flags override earlier ones, so Auto wins over Horizontal
            ' and Vertical, and Custom wins over Fit page. With no flag set, blHorizontal stays
            ' False and dbScale keeps the value the caller passed.
            If AllSettings.OnlyOnePrinter Then
                stPrinterName = AllSettings.PrintersListOne
                If AllSettings.HorizontalOne Then blHorizontal = True
                If AllSettings.VerticalOne Then blHorizontal = False
                If AllSettings.AutoOne Then blHorizontal = blHoriSheet
                '2013.03.13 : remplace 1 par 0
                If AllSettings.FitPageOne Then dbScale = 0
                '2013.03.13 : ajout gestion personalisation de l'impression
                If AllSettings.CustomOne Then dbScale = CDbl(AllSettings.ScaleOne)
                blColor = AllSettings.PrinterColorOne
            Else
                Select Case swModelDoc.GetType

                    Case swDocumentTypes_e.swDocPART
                        ' Parts and assemblies always print landscape here, and their scale and
                        ' colour are not read, which leaves blColor False.
                        stPrinterName = GetXMLPrinterSetting("Settings", "Part", "swfcbPrintersListThis.Text")
                        blHorizontal = True

                    Case swDocumentTypes_e.swDocASSEMBLY
                        '2013.10.08 : Gestion mauvais titre colonne
                        stPrinterName = GetXMLPrinterSetting("Settings", "Assembly", "swfcbPrintersListThis.Text")
                        blHorizontal = True

                    Case swDocumentTypes_e.swDocDRAWING
                        ' Each setting text is converted to Boolean by the If, so "True" and
                        ' "False" work; with the defaults given, a missing entry means automatic
                        ' orientation, fit to page and colour. Any other text throws, and the
                        ' handler then returns Nothing.
                        stPrinterName = GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfcbPrintersListThis.Text")
                        'BEGIN CHECK PRINTER OPTION FROM DESIGN MODE
                        If GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfrbHorizontalThis.Checked", "False") Then blHorizontal = True
                        If GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfrbVerticalThis.Checked", "False") Then blHorizontal = False
                        '2013.02.01 : modif car modif UI
                        If GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfrbAutoThis.Checked", "True") Then blHorizontal = blHoriSheet
                        If GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfrbFitPageThis.CheckState", "True") Then dbScale = 0
                        If GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfrbCustomThis.CheckState", "False") Then dbScale = CDbl(GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfnudScaleThis.Value", "0.0"))
                        blColor = GetXMLPrinterSetting("Settings", allPrintersName(CInt(inFormatSize)), "swfcbPrinterColorThis.CheckState", "True")

                End Select


            End If


            ' No printer means the callers report the document or sheet as not printed.
            If stPrinterName = "" Then Return Nothing

            'BEGIN CHECK PRINTER OPTION FROM DESIGN MODE          
            Dim FormSizeNumber As Integer = GetInfosByPrinter(stPrinterName, inFormatSize)
            ' With PrintToFormat the paper code is read again for the chosen target format, while
            ' the printer already picked for the source format is kept. Example: a saved index of
            ' 1 gives enum value 2, which GetInfosByPrinter looks up as A3.
            If AllSettings.PrintToFormat Then
                '2013.02.07 - Déplace le code ci-dessous seulement for impression standard
                inFormatSize = CType(AllSettings.PrintToFormatIndex + 1, frmDocPrintOptionSW.enFormatSize)

                FormSizeNumber = GetInfosByPrinter(stPrinterName, inFormatSize)
            End If

            PrintDoc.PrinterName = stPrinterName
            PrintDoc.DefaultPageSettings.Landscape = blHorizontal
            PrintDoc.DefaultPageSettings.Color = blColor


            ' Setting RawKind on the current PaperSize carries the code into the PrinterSettings;
            ' the same code is written to the SolidWorks page setup below.
            PrintDoc.DefaultPageSettings.PaperSize.RawKind = FormSizeNumber
            ' Colour selects value 1 for application preference 139, otherwise 3; this preference
            ' belongs to the session, not to the document.
            If blColor Then
                Call g_swApp.SetUserPreferenceIntegerValue(139, 1)
            Else
                Call g_swApp.SetUserPreferenceIntegerValue(139, 3)
            End If

            ' The document's printer is assigned before the validity check, so an invalid name is
            ' still set on the document even though Nothing is returned.
            swModelDoc.Printer = stPrinterName
            swPageSetup.PrinterPaperSize = FormSizeNumber
            If blHorizontal Then
                OrientationView = swPageSetupOrientation_e.swPageSetupOrient_Landscape
            Else
                OrientationView = swPageSetupOrientation_e.swPageSetupOrient_Portrait
            End If
            swPageSetup.Orientation = CInt(OrientationView)
            ' A custom scale is only applied with PrintToFormat; otherwise every print is fitted
            ' to the page whatever dbScale holds.
            If AllSettings.PrintToFormat Then

                If dbScale = 0 Then
                    swPageSetup.ScaleToFit = True
                Else
                    swPageSetup.ScaleToFit = False
                    swPageSetup.Scale2 = dbScale
                End If
            Else
                swPageSetup.ScaleToFit = True
            End If
            ' IsValid checks the name against the printers installed on the machine.
            If PrintDoc.IsValid = True Then Return PrintDoc
            Return Nothing
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("ActivePrinter")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Classifies a drawing sheet into a format value. Standard SolidWorks paper sizes map
    ''' directly; any other size is matched by its measured width and height against a format table,
    ''' and no match gives Other. With PrintToFormat it can also adjust line thickness through
    ''' SetThickness and, with ReducePrinter, return the target format immediately.
    ''' </summary>
    Public Function GetFormatSizeName(ByRef swSheet As Sheet) As frmDocPrintOptionSW.enFormatSize
        Dim dbSheetWidth As Double
        Dim dbSheetHeight As Double
        Dim inPaperSize As swDwgPaperSizes_e
        Dim stSheetFormat As String
        Dim InFormatPrinter As Integer

        Try
            Dim dimPage() As Double = swSheet.GetProperties
            ' Sheet properties are in metres, so multiplying by 1000 gives millimetres: 0.42
            ' becomes 420.
            dbSheetWidth = dimPage(5) * 1000 ' Width
            dbSheetHeight = dimPage(6) * 1000 ' Height

            inPaperSize = CInt(dimPage(0)) ' paper size
            ' inFormatPlan is the source format for SetThickness; custom sizes give Other here, so
            ' their thickness key begins with "Other->".
            Dim inFormatPlan As frmDocPrintOptionSW.enFormatSize = DWGPaperSizeToenFormatSize(inPaperSize)

            Dim inFormatImpression As frmDocPrintOptionSW.enFormatSize
            ' The target format is the saved choice plus one. SetThickness runs only when the
            ' mapping dialog's convert-width box is off. With ReducePrinter, the target format is returned
            ' without looking at the sheet size.
            If AllSettings.PrintToFormat Then
                inFormatImpression = CType(AllSettings.PrintToFormatIndex + 1, frmDocPrintOptionSW.enFormatSize)
                'récupération imprimante 2013.02.07 - Déplacement de l'appel à GetInfosByPrinter avant la gestion de la numérisation
                If Not AllSettings.MappingFormat_ConvertWidth Then
                    SetThickness(swSheet, inFormatPlan, inFormatImpression)
                End If
                If AllSettings.ReducePrinter Then Return inFormatImpression
            End If

            Select Case inPaperSize
                Case swDwgPaperSizes_e.swDwgPaperA4size, swDwgPaperSizes_e.swDwgPaperA4sizeVertical
                    Return frmDocPrintOptionSW.enFormatSize.A4

                Case swDwgPaperSizes_e.swDwgPaperA3size
                    Return frmDocPrintOptionSW.enFormatSize.A3

                Case swDwgPaperSizes_e.swDwgPaperA2size
                    Return frmDocPrintOptionSW.enFormatSize.A2

                Case swDwgPaperSizes_e.swDwgPaperA1size
                    Return frmDocPrintOptionSW.enFormatSize.A1

                Case swDwgPaperSizes_e.swDwgPaperA0size
                    Return frmDocPrintOptionSW.enFormatSize.A0
                Case swDwgPaperSizes_e.swDwgPaperAsize, swDwgPaperSizes_e.swDwgPaperAsizeVertical
                    Return frmDocPrintOptionSW.enFormatSize.A

                Case swDwgPaperSizes_e.swDwgPaperBsize
                    Return frmDocPrintOptionSW.enFormatSize.B

                Case swDwgPaperSizes_e.swDwgPaperCsize
                    Return frmDocPrintOptionSW.enFormatSize.C

                Case swDwgPaperSizes_e.swDwgPaperDsize
                    Return frmDocPrintOptionSW.enFormatSize.D

                Case swDwgPaperSizes_e.swDwgPaperEsize
                    Return frmDocPrintOptionSW.enFormatSize.E

                ' Custom sizes are looked up in the format table from the settings, or in the
                ' embedded XMLFormatSize.xml when none is configured. Names are tried in list
                ' order and the first match within the tolerance wins; Other is not in the list.
                Case Else
                    Dim stFormatList() As String = {"A4", "A3", "A2", "A1", "A0", "A", "B", "C", "D", "E", "C1", "C2", "C3", "C4", "C5", "C6"}
                    Dim dbFormatWidth As Double
                    Dim dbFormatHeight As Double
                    Dim dbToleranceValue As Double = AllSettings.MappingFormat_ToleranceValue
                    Dim stFormat As String
                    Dim stOrientation_Tag As String
                    Dim resourceXML As Stream
                    Dim intNumberFormatSize As Integer
                    If AllSettings.MappingFormat_MappingFormatSize Is Nothing Then
                        resourceXML = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPrinter.XMLFormatSize.xml")
                    Else
                        resourceXML = AllSettings.MappingFormat_MappingFormatSize
                        resourceXML.Position = 0
                    End If
                    For Each stFormat In stFormatList
                        ' Each GetXMLFile call rewinds and parses the stream again. A format
                        ' without Width or Height gets 0, and one without Orientation is tried
                        ' both ways.
                        dbFormatWidth = GetXMLFile(resourceXML, "Format[@Name='" & stFormat & "']", "Width", "0")
                        dbFormatHeight = GetXMLFile(resourceXML, "Format[@Name='" & stFormat & "']", "Height", "0")
                        stOrientation_Tag = GetXMLFile(resourceXML, "Format[@Name='" & stFormat & "']", "Orientation", "Horizontal, Vertical")
                        ' Horizontal compares width with width and height with height. Example
                        ' with tolerance 2 and an A3 entry of 420 by 297: a 421 by 296 sheet
                        ' matches, a 425 by 297 sheet does not.
                        If InStr(stOrientation_Tag, "Horizontal", CompareMethod.Text) > 0 Then
                            If (dbFormatWidth - dbToleranceValue <= dbSheetWidth And dbFormatWidth + dbToleranceValue >= dbSheetWidth) AndAlso (dbFormatHeight - dbToleranceValue <= dbSheetHeight And dbFormatHeight + dbToleranceValue >= dbSheetHeight) Then
                                Select Case stFormat
                                    Case "A4"
                                        Return frmDocPrintOptionSW.enFormatSize.A4
                                    Case "A3"
                                        Return frmDocPrintOptionSW.enFormatSize.A3
                                    Case "A2"
                                        Return frmDocPrintOptionSW.enFormatSize.A2
                                    Case "A1"
                                        Return frmDocPrintOptionSW.enFormatSize.A1
                                    Case "A0"
                                        Return frmDocPrintOptionSW.enFormatSize.A0
                                    Case "A"
                                        Return frmDocPrintOptionSW.enFormatSize.A
                                    Case "B"
                                        Return frmDocPrintOptionSW.enFormatSize.B
                                    Case "C"
                                        Return frmDocPrintOptionSW.enFormatSize.C
                                    Case "D"
                                        Return frmDocPrintOptionSW.enFormatSize.D
                                    Case "E"
                                        Return frmDocPrintOptionSW.enFormatSize.E
                                    Case "C1"
                                        Return frmDocPrintOptionSW.enFormatSize.C1
                                    Case "C2"
                                        Return frmDocPrintOptionSW.enFormatSize.C2
                                    Case "C3"
                                        Return frmDocPrintOptionSW.enFormatSize.C3
                                    Case "C4"
                                        Return frmDocPrintOptionSW.enFormatSize.C4
                                    Case "C5"
                                        Return frmDocPrintOptionSW.enFormatSize.C5
                                    Case "C6"
                                        Return frmDocPrintOptionSW.enFormatSize.C6
                                End Select
                            End If
                        End If
                        ' Vertical swaps the comparison, so a 297 by 420 sheet matches the same
                        ' 420 by 297 entry.
                        If InStr(stOrientation_Tag, "Vertical", CompareMethod.Text) > 0 Then
                            If (dbFormatWidth - dbToleranceValue <= dbSheetHeight And dbFormatWidth + dbToleranceValue >= dbSheetHeight) AndAlso (dbFormatHeight - dbToleranceValue <= dbSheetWidth And dbFormatHeight + dbToleranceValue >= dbSheetWidth) Then
                                Select Case stFormat
                                    Case "A4"
                                        Return frmDocPrintOptionSW.enFormatSize.A4
                                    Case "A3"
                                        Return frmDocPrintOptionSW.enFormatSize.A3
                                    Case "A2"
                                        Return frmDocPrintOptionSW.enFormatSize.A2
                                    Case "A1"
                                        Return frmDocPrintOptionSW.enFormatSize.A1
                                    Case "A0"
                                        Return frmDocPrintOptionSW.enFormatSize.A0
                                    Case "A"
                                        Return frmDocPrintOptionSW.enFormatSize.A
                                    Case "B"
                                        Return frmDocPrintOptionSW.enFormatSize.B
                                    Case "C"
                                        Return frmDocPrintOptionSW.enFormatSize.C
                                    Case "D"
                                        Return frmDocPrintOptionSW.enFormatSize.D
                                    Case "E"
                                        Return frmDocPrintOptionSW.enFormatSize.E
                                    Case "C1"
                                        Return frmDocPrintOptionSW.enFormatSize.C1
                                    Case "C2"
                                        Return frmDocPrintOptionSW.enFormatSize.C2
                                    Case "C3"
                                        Return frmDocPrintOptionSW.enFormatSize.C3
                                    Case "C4"
                                        Return frmDocPrintOptionSW.enFormatSize.C4
                                    Case "C5"
                                        Return frmDocPrintOptionSW.enFormatSize.C5
                                    Case "C6"
                                        Return frmDocPrintOptionSW.enFormatSize.C6
                                End Select
                            End If
                        End If
                    Next
            End Select
            Return frmDocPrintOptionSW.enFormatSize.Other
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetFormatSizeName")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function


    ''' <summary>
    ''' Writes line thickness values from the width mapping for a source-to-target format pair.
    ''' Works on g_swApp.ActiveDoc, the document OpenDocSW activated, not on swSheet. The value
    ''' names come from translation DocPrinter-msg061 split at commas and are paired by position
    ''' with the eight codes in inSWCode.
    ''' </summary>
    Public Sub SetThickness(ByRef swSheet As Sheet, ByVal inFormatPlan As frmDocPrintOptionSW.enFormatSize, ByVal inFormatImpression As frmDocPrintOptionSW.enFormatSize)
        Dim stThickness As String
        Dim dbThickness As Double
        Dim stFormatListKey As String
        Dim swModelDoc As ModelDoc2
        Dim swModelDocExt As ModelDocExtension
        Dim stFormatList() As String
        Dim stFormat As String
        Try

            ' Key built from enum names: a sheet of format A3 printed on A4 gives "A3->A4", which
            ' selects the Convert entry under the source format.
            stFormatListKey = inFormatPlan.ToString & "->" & inFormatImpression.ToString
            swModelDoc = g_swApp.ActiveDoc
            swModelDocExt = swModelDoc.Extension
            Dim inNumber As Integer = 0
            '2013.02.07 - MEP - changer cette méthode pour la gestion des formats
            stFormatList = myPDMStandard.mcmyCAD.Traduction("DocPrinter-msg061").Split(New Char() {CChar(","c)})
            Dim inSWCode() As Integer = {48, 49, 50, 51, 52, 53, 54, 55}
            Dim resourceXML As Stream
            ' A configured width table replaces the embedded XMLFormatWidth.xml.
            If AllSettings.MappingFormat_MappingFormatWidth Is Nothing Then
                resourceXML = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPrinter.XMLFormatWidth.xml")
            Else
                resourceXML = AllSettings.MappingFormat_MappingFormatWidth
                resourceXML.Position = 0
            End If
            For Each stFormat In stFormatList

                ' The default "-1" makes a missing name leave that preference unchanged.
                stThickness = GetXMLSubKey(resourceXML, "Format[@Name='" & inFormatPlan.ToString & "']", "Convert[@Size='" & stFormatListKey & "']", stFormat, "-1")

                dbThickness = myPDMStandard.mcMath.ConvertStrToDbl(stThickness, Nothing, True)

                ' -1 marks a missing entry. Values are read in millimetres and passed divided by
                ' 1000, so 0.5 becomes 0.0005. inNumber advances for every name, so each value
                ' goes to the code in inSWCode at its name's position. A value found for a ninth
                ' name throws and is logged by the catch, and later names are left unset.
                If dbThickness <> -1 Then
                    Call swModelDoc.SetUserPreferenceDoubleValue(inSWCode(inNumber), (dbThickness / 1000))
                End If
                inNumber += 1

            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("SetThickness")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the text of stName under stSubKey under stKey in the XML stream, returning stValue
    ''' when the stream or any level is missing. The stream is rewound and parsed on every call, and
    ''' there is no handler here, so parse errors reach the caller.
    ''' </summary>
    Public Function GetXMLSubKey(ByVal ResourceXML As Stream, ByVal stKey As String, ByVal stSubKey As String, ByVal stName As String, Optional ByVal stValue As String = "") As String

        Dim xmlDoc As New XmlDocument
        Dim xmlRootNode As XmlNode

        If ResourceXML IsNot Nothing Then
            ResourceXML.Position = 0
            xmlDoc.Load(ResourceXML)
            xmlRootNode = xmlDoc.DocumentElement
        Else
            Return stValue
        End If

        Dim xmlKey As XmlNode = xmlRootNode.SelectSingleNode(stKey)
        If xmlKey Is Nothing Then Return stValue
        Dim xmlSubKey As XmlNode = xmlKey.SelectSingleNode(stSubKey)
        If xmlSubKey Is Nothing Then Return stValue
        Dim xmlNeud = xmlSubKey.SelectSingleNode(stName)
        If xmlNeud Is Nothing Then Return stValue
        stValue = xmlNeud.InnerText
        Return stValue

    End Function
    ' Recherche la valeur d'une clé depuis un fichier XML
    Public Function GetXMLFile(ByVal streamXML As Stream, ByVal stKey As String, ByVal stName As String, Optional ByVal stValue As String = "") As String

        ' Same lookup as GetXMLPrinterSetting without the Settings-name matching: stKey is an
        ' XPath from the root, or the root itself when empty. A missing stream or node returns
        ' stValue; exceptions return an empty string.
        Dim xmlDoc As New XmlDocument
        Dim xmlRootNode As XmlNode
        Dim xmlNoeud As XmlNode

        Try
            If streamXML IsNot Nothing Then
                streamXML.Position = 0
                xmlDoc.Load(streamXML)
                xmlRootNode = xmlDoc.DocumentElement
            Else
                Return stValue
            End If

            If Not stKey = "" Then
                xmlNoeud = xmlRootNode.SelectSingleNode(stKey)
                If xmlNoeud Is Nothing Then Return stValue

            Else
                xmlNoeud = xmlRootNode
            End If

            Dim xmlNoeudFinal = xmlNoeud.SelectSingleNode(stName)
            If xmlNoeudFinal Is Nothing Then Return stValue

            stValue = xmlNoeudFinal.InnerText

            Return stValue
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetXMLFile")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try


    End Function
    ''' <summary>
    ''' Maps standard SolidWorks paper sizes to the format enum; portrait A4 and A collapse to A4
    ''' and A, and every other size, user-defined ones included, gives Other.
    ''' </summary>
    Public Function DWGPaperSizeToenFormatSize(ByVal inFormat As swDwgPaperSizes_e) As frmDocPrintOptionSW.enFormatSize
        Select Case inFormat
            Case swDwgPaperSizes_e.swDwgPaperA0size
                Return frmDocPrintOptionSW.enFormatSize.A0
            Case swDwgPaperSizes_e.swDwgPaperA1size
                Return frmDocPrintOptionSW.enFormatSize.A1
            Case swDwgPaperSizes_e.swDwgPaperA2size
                Return frmDocPrintOptionSW.enFormatSize.A2
            Case swDwgPaperSizes_e.swDwgPaperA3size
                Return frmDocPrintOptionSW.enFormatSize.A3
            Case swDwgPaperSizes_e.swDwgPaperA4size
                Return frmDocPrintOptionSW.enFormatSize.A4
            Case swDwgPaperSizes_e.swDwgPaperA4sizeVertical
                Return frmDocPrintOptionSW.enFormatSize.A4
            Case swDwgPaperSizes_e.swDwgPaperAsize
                Return frmDocPrintOptionSW.enFormatSize.A
            Case swDwgPaperSizes_e.swDwgPaperAsizeVertical
                Return frmDocPrintOptionSW.enFormatSize.A
            Case swDwgPaperSizes_e.swDwgPaperBsize
                Return frmDocPrintOptionSW.enFormatSize.B
            Case swDwgPaperSizes_e.swDwgPaperCsize
                Return frmDocPrintOptionSW.enFormatSize.C
            Case swDwgPaperSizes_e.swDwgPaperDsize
                Return frmDocPrintOptionSW.enFormatSize.D
            Case swDwgPaperSizes_e.swDwgPaperEsize
                Return frmDocPrintOptionSW.enFormatSize.E
        End Select
        Return frmDocPrintOptionSW.enFormatSize.Other

    End Function


    ''' <summary>
    ''' Decides whether sheet inPage is printed. Options are checked in order (all sheets, listed
    ''' numbers, active sheet) and the first that selects the sheet wins; when none selects it, the
    ''' sheet is skipped.
    ''' </summary>
    Public Function GetPrintThisSheet(ByVal inPage As Integer, ByVal stStartSheetName As String, ByVal stCurrentSheetName As String) As Boolean
        ' CheckBox Print All Sheet
        Try
            If AllSettings.PrintAllSheets Then Return True
            ' CheckBox Print Nb sheet
            If AllSettings.PrintNumberSheet Then
                ' The list is normalised to space-padded tokens and searched for " n ". Example:
                ' "1,3-5" becomes " 1 ; 3 ; 5 ", so sheets 1, 3 and 5 match and 4 does not,
                ' because a hyphen separates numbers rather than forming a range. The padding
                ' keeps 1 from matching 12.
                If InStr(Replace(Replace(Replace(" " & AllSettings.PrintValueNumberSheet & " ", ",", ";"), "-", ";"), ";", " ; "), " " & inPage.ToString & " ", CompareMethod.Text) > 0 Then
                    Return True

                End If
            End If

            If AllSettings.PrintActiveSheet Then
                ' stStartSheetName is the sheet that was active when the drawing was opened.
                If stStartSheetName = stCurrentSheetName Then Return True
            End If
            Return False
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetPrintThisSheet")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Adds or updates custom properties before printing. Each entry gives a name at index 0 and a
    ''' value expression at index 1; the expression is resolved against the document first, and
    ''' entries with an empty name are skipped.
    ''' </summary>
    Private Sub CreateProperties(ByRef swModelDoc As ModelDoc2)

        If AllSettings.UpdatePropertiesList IsNot Nothing Then
            For Each Ct In AllSettings.UpdatePropertiesList
                Dim stPropertyName As String = Ct(0)
                Dim stPropertyValue As String = Ct(1)
                stPropertyValue = GetResolveValue(swModelDoc, stPropertyValue)
                If stPropertyName <> "" Then AddProperty(swModelDoc, stPropertyName, stPropertyValue)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds a custom property to the configuration named by stConfiguration, or at document level
    ''' when it is empty. If AddCustomInfo3 returns False, the value is assigned through CustomInfo2
    ''' instead.
    ''' </summary>
    Public Sub AddProperty(ByRef swModelDoc As ModelDoc2, stName As String, stValue As String, Optional stType As swCustomInfoType_e = swCustomInfoType_e.swCustomInfoText, Optional stConfiguration As String = "")
        Dim blRetour As Boolean

        blRetour = swModelDoc.AddCustomInfo3(stConfiguration, stName, stType, stValue)

        If blRetour <> True Then
            swModelDoc.CustomInfo2(stConfiguration, stName) = stValue


        End If
    End Sub

    ''' <summary>
    ''' Removes at most one double quote at each end: "abc" with quotes on both sides becomes abc, a
    ''' quote at one end only is dropped, and inner quotes stay.
    ''' </summary>
    Public Function suppressCot(ByVal stValue As String) As String

        'Test si chaine entre ""
        If Left(stValue, 1) = """" Then
            stValue = Mid$(stValue, 2)
        End If
        'Test si chaine entre ""
        If Right(stValue, 1) = """" Then
            stValue = Mid$(stValue, 1, Len(stValue) - 1)
        End If

        Return stValue
    End Function
    Private Function GetResolveValue(ByRef swModelDoc As ModelDoc2, ByVal stValue As String) As String
        Dim stResultat As String

        Try
            Dim stDynamicValue As String = ""


            Dim v_sFilePath As String = swModelDoc.GetPathName()


            stResultat = ""


            'Cas de la variable SolidWorks
            If InStr(stValue, "@SolidWorks") > 0 Then
                ' Example: "Rev@SolidWorks" keeps "Rev" and yields Rev@ followed by the file path
                ' and one closing quote.
                stValue = stValue.Split(New Char() {CChar("@")})(0)
                stDynamicValue = stDynamicValue & stValue & "@" & v_sFilePath & """"
                stResultat = stDynamicValue
                stValue = ""
            End If

            'Cas de la variable windows
            If InStr(stValue, "@Windows") > 0 Then


                ' Quotes are stripped, then the first two characters select the source:
                ' "07@Windows" gives 7, the file name without extension, and 08 gives the folder.
                ' Non-numeric text throws, and a number outside 1 to 10 gives an empty result.
                stValue = suppressCot(stValue)

                stValue = Left$(stValue, 2)

                Select Case CInt(stValue)
                    Case 1
                        stDynamicValue = swModelDoc.SummaryInfo(2)
                    Case 2
                        stDynamicValue = swModelDoc.SummaryInfo(4)
                    Case 3
                        stDynamicValue = swModelDoc.SummaryInfo(8)
                    Case 4
                        stDynamicValue = swModelDoc.SummaryInfo(9)
                    Case 5
                        stDynamicValue = swModelDoc.SummaryInfo(5)
                    Case 6
                        stDynamicValue = swModelDoc.SummaryInfo(3)
                    Case 7
                        stDynamicValue = System.IO.Path.GetFileNameWithoutExtension(v_sFilePath)
                    Case 8
                        stDynamicValue = System.IO.Path.GetDirectoryName(v_sFilePath)
                    Case 9
                        stDynamicValue = swModelDoc.SummaryInfo(1)
                    Case 10
                        stDynamicValue = swModelDoc.SummaryInfo(0)
                End Select
                stResultat = stResultat & stDynamicValue
                stValue = ""
            End If

            If Left(stValue, 1) = "$" Then
                stValue = Mid$(stValue, 2)
                ' Reads the property at document level: "$Material" returns the value of the
                ' Material custom property.
                stDynamicValue = swModelDoc.CustomInfo2("", stValue)
                stResultat = stResultat & stDynamicValue
                stValue = ""
            End If

            ' Plain text is taken as it is; an expression gives the value it resolves to.
            If stResultat = "" Then stResultat = stValue


            Return stResultat

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetResolveValue")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""

        End Try
    End Function

End Class

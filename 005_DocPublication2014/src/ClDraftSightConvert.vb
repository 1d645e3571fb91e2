' Drives a DraftSight instance over COM to turn a drawing into one or more PDF files. The
' constructor attaches to DraftSight or launches it. ConvertFile opens the drawing, picks sheets
' according to intTypeExport, optionally recolours entities white, stamps a picture and settles a
' paper size, then hands each sheet list to ExportPDF, which calls either the plain exporter or a
' settings-based one with a named paper size. Sizes come from a per-sheet list, from format notes
' matched against an XML mapping, or from a default format name. Call dispose at the end to exit
' or restore the instance StartDraftsight recorded.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports DraftSight
Imports myPDMStandard2013
Imports myPDMSWManager2013
Imports System.IO
Imports EPDM.Interop.epdm
Imports System.Linq

Public Class ClDraftSightConvert

    ''' <summary>
    ''' Version text read once at startup. ExportPDF takes the part before the first dot, so a value
    ''' such as "18.2" gives 18 and enables the settings-based export.
    ''' </summary>
    Dim stVersionDraftsight As String
    ''' <summary>
    ''' UI language read at startup. ExportPDF's settings path stops unless it is English, since
    ''' GetCorrespondingFormat produces English paper-size names.
    ''' </summary>
    Dim language As DraftSight.Interop.dsAutomation.dsLanguage_e

    ''' <summary>
    ''' Selects the branch of ConvertFile. A value outside these four reaches Case Else, which fails
    ''' the conversion with a message.
    ''' </summary>
    Enum TypeExport
        'export active shhet froù current sheet
        ActiveSheet = 0
        'Export all sheet in different sheet
        AllSheetInSeparateFile = 1
        'export all sheet in same file
        AllSheetInSame = 2
        'export model only
        ModelOnly = 3
    End Enum
    ''' <summary>
    ''' Branch selector read by ConvertFile. None of the properties below is set by the constructor,
    ''' so callers assign them before ConvertFile.
    ''' </summary>
    Property intTypeExport As TypeExport
    ''' <summary>
    ''' When True, a sheet named Model (any letter case) is left out. This only applies in
    ''' AllSheetInSame and AllSheetInSeparateFile; ActiveSheet and ModelOnly ignore it.
    ''' </summary>
    Property blNoExportModel As Boolean
    ''' <summary>
    ''' Recolouring through SetColorMonochrome runs only when this is True and the configured
    ''' PDF_Drafsight_Version is 0. With version 1 this flag has no effect.
    ''' </summary>
    Property blExportMonochrome As Boolean
    ''' <summary>
    ''' Turns on format detection. ConvertFile then fills olistMappingFormat from oMapping, and
    ''' getAutoFormat looks for notes whose text equals a mapping Name.
    ''' </summary>
    Property blFormatAuto As Boolean
    ''' <summary>
    ''' Format name used by getAutoFormat when a sheet has no format note or more than one. It is
    ''' looked up in oMapping by exact name.
    ''' </summary>
    Property stFormatDefault As String
    ''' <summary>
    ''' Nodes that each carry a Name attribute plus Width and Height children. getMappingByName
    ''' reads them, and they build olistMappingFormat. GetFormatSizebyName reads GetNodesMapping
    ''' instead of this list.
    ''' </summary>
    Property oMapping As Xml.XmlNodeList
    ''' <summary>
    ''' When True, AddPicture inserts the image at PathPicture on each exported sheet, using the
    ''' position, scale and rotation properties below. A failed insert makes ConvertFile return
    ''' False.
    ''' </summary>
    Property blAddPicture As Boolean
    Property PathPicture As String
    Property ScalePicture As Double
    Property XPicture As Double
    Property YPicture As Double
    Property RotationPicture As Double

    ''' <summary>
    ''' Set when DraftSight was launched here or was found running hidden. dispose then exits and
    ''' kills it instead of only making it visible again.
    ''' </summary>
    Dim blNewSession As Boolean = False
    ''' <summary>
    ''' The single DraftSight instance all methods share. RestartDraftsight replaces it and dispose
    ''' clears it.
    ''' </summary>
    Dim dsApp As DraftSight.Interop.dsAutomation.Application
    ''' <summary>
    ''' Provides logging, message translation and process killing for every method here.
    ''' </summary>
    Dim myPDMstandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Format names taken from oMapping's Name attributes. It is rebuilt at the start of
    ''' ConvertFile only when blFormatAuto is True. ColorNote and ColorSimpleNote test blFormatAuto
    ''' first, so they never read this list when detection is off.
    ''' </summary>
    Dim olistMappingFormat As List(Of String)

    ''' <summary>
    ''' Supplies every PDF_Drafsight_ setting read here: export version, margins, print style,
    ''' resolution, layers, default format and the optional mapping stream.
    ''' </summary>
    Dim v_rtcmTaskConfigMng As DocPublication.DocPublicationTaskConfigurationManagement(Of DocPublication.DocPublicationTaskConfigData)

    ''' <summary>
    ''' Connects to DraftSight at once, so constructing the object throws when no instance can be
    ''' obtained.
    ''' </summary>
    Sub New(ByVal _myPDMstandard As myPDMStandard2013.Standard, _v_rtcmTaskConfigMng As DocPublication.DocPublicationTaskConfigurationManagement(Of DocPublication.DocPublicationTaskConfigData))
        myPDMstandard = _myPDMstandard
        v_rtcmTaskConfigMng = _v_rtcmTaskConfigMng
        StartDraftsight()
    End Sub

    ''' <summary>
    ''' Attaching comes first: GetActiveObject reuses a running instance, and a hidden one counts as
    ''' a new session. Only when none is found is any DraftSight process killed and a fresh instance
    ''' created, first by ProgID and then by class ID. Any failure, including the explicit msg083
    ''' exception, ends in the outer Catch and surfaces as a msg084 exception.
    ''' </summary>
    Private Sub StartDraftsight()
        Try
            Try
                ' Throws when no instance is registered as running. The empty Catch leaves dsApp
                ' as Nothing, so the launch branch below runs.
                dsApp = CType(System.Runtime.InteropServices.Marshal.GetActiveObject("DraftSight.Application"), DraftSight.Interop.dsAutomation.Application)
                If dsApp.Visible = False Then
                    blNewSession = True
                End If
            Catch ex As Exception
            End Try

            If dsApp Is Nothing Then
                ' Marks the session as owned, so dispose exits the instance launched below.
                blNewSession = True
                Try
                    ' Kills any DraftSight process that did not answer GetActiveObject before
                    ' launching a new one.
                    myPDMstandard.mcStandard.KillProcess(clStandard.e_Process.DRAFTSIGHT)
                    dsApp = CType(System.Activator.CreateInstance(System.Type.GetTypeFromProgID("DraftSight.Application")), DraftSight.Interop.dsAutomation.Application)
                Catch
                    Try
                        myPDMstandard.mcStandard.KillProcess(clStandard.e_Process.DRAFTSIGHT)
                        ' The second attempt resolves the COM type by class ID instead of ProgID.
                        ' Its failure is swallowed and is caught by the Nothing check below.
                        dsApp = CType(System.Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(New Guid("F549458B-32F0-49FE-A11B-3904E12446F5"))), DraftSight.Interop.dsAutomation.Application)
                    Catch
                    End Try
                End Try
            End If
            If dsApp Is Nothing Then
                ' The enclosing Catch catches this exception and replaces it with the msg084 one.
                Throw New Exception(myPDMstandard.mcmyCAD.Traduction("DocPublication.msg083"))
            End If

            ' Both values are cached for ExportPDF. RestartDraftsight refreshes them by calling
            ' this method again.
            stVersionDraftsight = dsApp.GetVersion
            language = dsApp.GetLanguage
        Catch
            Throw New Exception(myPDMstandard.mcmyCAD.Traduction("DocPublication.msg084"))
        End Try
    End Sub
    ''' <summary>
    ''' Kills DraftSight unconditionally, even an instance the user started, then reconnects.
    ''' Because dsApp is cleared first, a failed GetActiveObject leads straight to a fresh launch.
    ''' </summary>
    Public Sub RestartDraftsight()
        myPDMstandard.mcStandard.KillProcess(clStandard.e_Process.DRAFTSIGHT)
        dsApp = Nothing
        StartDraftsight()
    End Sub

    ''' <summary>
    ''' Ends the session. An instance this class launched or found hidden is exited and its process
    ''' killed. One the user had open is left running and shown again. Errors are swallowed, so a
    ''' second call or a call after a failed start does not throw.
    ''' </summary>
    Public Sub dispose()

        Try
            If blNewSession Then
                dsApp.ExitApplication()
                myPDMstandard.mcStandard.KillProcess(clStandard.e_Process.DRAFTSIGHT)
            Else
                ' Shows the user's instance again, because ConvertFile hides DraftSight after each
                ' file.
                dsApp.Visible = True
            End If
            dsApp = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Open the dws and convert each sheet in PDF file
    ''' </summary>
    ''' <param name="docName">Path of document</param>
    ''' <param name="exportFileName">Path of PDF file. If model has multiple sheets then name of sheet will be join at the name of file</param>
    ''' <param name="stcomment">Adding comment in case of problem or important message</param>
    ''' <param name="oFile">list of file generated</param>
    ''' <param name="dbWidth">default height format</param>
    ''' <param name="dblength">default width format</param>
    ''' <param name="lstFormat">specific height and width format for diferent sheet in the array, First value is the name of sheet, second is height, third is width</param>
    ''' <param name="stSeparator_MultiSheet">specify the separator when using AllSheetInSeparateFile</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ConvertFile(ByVal docName As String, ByVal exportFileName As String, ByRef stcomment As String, ByRef oFile As List(Of DocPublication.GenerateDoc.GeneratedFile), ByVal dblength As Double, ByVal dbWidth As Double, ByVal lstFormat As List(Of String()), ByVal stSeparator_MultiSheet As String) As Boolean
        ' blCheck is the returned result; it turns False when any export fails or a format row
        ' could not be read. blCom records whether every lstFormat row read so far parsed. A file
        ' is added to oFile only when both its export and blCom succeed.
        Dim blCheck As Boolean = True
        Dim blCom As Boolean = True

        Try

            myPDMstandard.myCAD_WriteInLog("-------------------------------------")
            myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg086"))

            ' Visible is set inside its own Try, so an instance that refuses the property does not
            ' stop the conversion. AbortRunningCommand cancels any command still running before
            ' the document is opened.
            Try : dsApp.Visible = True : Catch : End Try
            dsApp.AbortRunningCommand()

            ' The name list is rebuilt on each call from the current oMapping. A node without a
            ' Name attribute throws on InnerText and is skipped by the empty Catch.
            If blFormatAuto Then
                olistMappingFormat = New List(Of String)
                For Each oFormatMapping As Xml.XmlNode In oMapping
                    Try
                        olistMappingFormat.Add(oFormatMapping.Attributes("Name").InnerText)
                    Catch ex As Exception

                    End Try

                Next
            End If
            'open the document get a document object
            Dim dsDoc As DraftSight.Interop.dsAutomation.Document

            ' The document is opened by path. Finally passes the same path to CloseDocument, so
            ' every return below, including the Nothing check, closes it again.
            dsDoc = dsApp.OpenDocument2(docName, DraftSight.Interop.dsAutomation.dsDocumentOpenOption_e.dsDocumentOpen_Default, _
                DraftSight.Interop.dsAutomation.dsEncoding_e.dsEncoding_Default)

            ' Only this early failure writes fixed English text into stcomment; the other messages
            ' come from Traduction2.
            If dsDoc Is Nothing Then
                stcomment = stcomment & "<BR>" & "Specified document did not open. Check path and file name."
                Return False
            End If

            'get exporter object
            Dim dsExportDocument As DraftSight.Interop.dsAutomation.DocumentExporter
            ' One exporter serves every ExportPDF call of this conversion, including each
            ' per-sheet file of AllSheetInSeparateFile.
            dsExportDocument = dsDoc.GetDocumentExporter()
            'create collection with one sheet for check

            Dim listSheet As New List(Of String)

            'get the name of object
            Dim objsheets As Object() = CType(dsDoc.GetSheets(), Object())

            ' Size precedence differs by branch. ActiveSheet applies the lstFormat row, then auto
            ' format overrides it. AllSheetInSame stops at the first sheet that yields a size.
            ' AllSheetInSeparateFile applies the row, then auto format. ModelOnly applies auto
            ' format, then the row overrides it. dblength and dbWidth start as the caller's
            ' defaults and are never reset between sheets.
            Select Case intTypeExport
                Case TypeExport.ActiveSheet
                    Dim actifsheetlayout As DraftSight.Interop.dsAutomation.ISheet = Nothing
                    ' Only the first sheet reporting IsActive is used. If none does, listSheet
                    ' stays empty and actifsheetlayout stays Nothing; with blAddPicture on,
                    ' AddPicture then fails and the method returns False.
                    For Each objsheet In objsheets
                        If objsheet.IsActive Then
                            actifsheetlayout = objsheet
                            listSheet.Add(objsheet.Name)
                            If lstFormat Is Nothing = False Then
                                Try
                                    If True Then
                                        Dim stName As String = objsheet.Name
                                        ' Rows are matched on their first element, ignoring case.
                                        ' For example, row {"sheet1","420","297"} matches sheet
                                        ' "Sheet1" and sets dblength 420 and dbWidth 297. A
                                        ' missing row keeps the current sizes; non-numeric text
                                        ' makes CDbl throw into the Catch.
                                        Dim lst As String() = lstFormat.Find(Function(m1) m1(0).ToLower = stName.ToLower)
                                        If lst Is Nothing = False Then
                                            dblength = CDbl(lst(1))
                                            dbWidth = CDbl(lst(2))
                                            ' A row of zeros asks for the configured default
                                            ' format. GetFormatSizebyName looks up its name, and
                                            ' its ByRef String parameters are converted back into
                                            ' these Doubles on return: Width into dbWidth, Height
                                            ' into dblength.
                                            If dblength = 0 And dbWidth = 0 Then
                                                myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg107"))
                                                myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg108") & v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault)
                                                GetFormatSizebyName(v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault, dbWidth, dblength)
                                            End If
                                        End If

                                    End If
                                Catch ex As Exception
                                    ' The error is reported, but the sheet is still exported.
                                    ' blCom False only keeps the result out of oFile and makes the
                                    ' method return False.
                                    stcomment = stcomment & "<BR>" & objsheet.Name & ": " & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg098") & ": " & ex.Message
                                    blCom = False
                                End Try
                            End If

                            Exit For
                        End If
                    Next
                    Dim oListNotePDF As List(Of clInfoNote) = Nothing
                    ' Every sheet is recoloured, not just the active one. oListNotePDF keeps only
                    ' the notes of the active sheet.
                    If v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_Version = 0 AndAlso blExportMonochrome Then
                        For Each objsheet In objsheets
                            objsheet.Activate()
                            Dim oListNoteSheet As List(Of clInfoNote) = SetColorMonochrome(dsDoc)
                            If objsheet Is actifsheetlayout Then oListNotePDF = oListNoteSheet
                        Next
                        ' The loop left the last sheet active, so the active sheet is restored
                        ' before the picture, format scan and export run.
                        If actifsheetlayout Is Nothing = False Then actifsheetlayout.Activate()
                    End If
                    If blAddPicture Then
                        ' A picture failure returns at once without exporting. Finally still
                        ' closes the document.
                        If AddPicture(dsDoc, actifsheetlayout) = False Then
                            stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018-1")
                            Return False
                        End If
                    End If
                    If blFormatAuto Then
                        ' When oListNotePDF is still Nothing (no recolouring ran), getAutoFormat
                        ' scans the drawing itself through GetFormatAuto. The size it writes
                        ' overrides any lstFormat row applied above.
                        getAutoFormat(dsDoc, oListNotePDF, dbWidth, dblength)
                    End If


                    Dim blprocess As Boolean = Me.ExportPDF(dsExportDocument, exportFileName, listSheet, dbWidth, dblength)

                    ' There are three outcomes. Exported with all rows parsed adds the file.
                    ' Exported with a row error only fails the result, since the message is
                    ' already in stcomment. A failed export adds msg018.
                    If blprocess AndAlso blCom Then
                        myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg060"))
                        Dim oGeneratedFile As New DocPublication.GenerateDoc.GeneratedFile(exportFileName)
                        oFile.Add(oGeneratedFile)
                    Else
                        If blprocess Then
                            blCheck = False
                        Else
                            blCheck = False
                            stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018")
                        End If
                    End If
                Case TypeExport.AllSheetInSame
                    ' oListNotePDF holds the notes gathered from the most recently recoloured
                    ' sheet. blAutoFormat becomes True once a sheet produces a size, and from then
                    ' on it blocks further detection and row lookups.
                    Dim oListNotePDF As List(Of clInfoNote) = Nothing
                    Dim blAutoFormat As Boolean = False
                    For Each objsheet In objsheets
                        If v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_Version = 0 AndAlso blExportMonochrome Then
                            objsheet.Activate()
                            oListNotePDF = SetColorMonochrome(dsDoc)
                        End If
                        If blAddPicture Then
                            If AddPicture(dsDoc, objsheet) = False Then
                                stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018-1")
                                Return False
                            End If
                        End If
                        ' getAutoFormat returns True only for exactly one format note. When it
                        ' returns False it has still written the stFormatDefault size, which a
                        ' later sheet may replace.
                        If blFormatAuto AndAlso blAutoFormat = False Then
                            blAutoFormat = getAutoFormat(dsDoc, oListNotePDF, dbWidth, dblength)
                        End If


                        If blNoExportModel Then
                            ' The Model test ignores letter case, so "MODEL" or "model" is also
                            ' dropped.
                            If objsheet.Name.ToString.ToLower <> "Model".ToLower Then listSheet.Add(objsheet.Name)
                        Else
                            listSheet.Add(objsheet.Name)
                        End If

                        ' A row with both values non-zero also locks the size; a row containing a
                        ' zero leaves detection open for the following sheets. For example, if
                        ' Model has no row and Sheet1 has {"Sheet1","594","420"}, the single PDF
                        ' uses dblength 594 and dbWidth 420.
                        If blAutoFormat = False AndAlso lstFormat Is Nothing = False Then
                            Try
                                If True Then
                                    Dim stName As String = objsheet.Name
                                    Dim lst As String() = lstFormat.Find(Function(m1) m1(0).ToLower = stName.ToLower)
                                    If lst Is Nothing = False Then
                                        dblength = CDbl(lst(1))
                                        dbWidth = CDbl(lst(2))
                                        If dblength <> 0 AndAlso dbWidth <> 0 Then blAutoFormat = True
                                    End If

                                End If
                            Catch ex As Exception
                                stcomment = stcomment & "<BR>" & objsheet.Name & ": " & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg098") & ": " & ex.Message
                                blCom = False
                            End Try
                        End If

                    Next
                    ' Only when nothing set a size, so both are still the caller's zeros, is the
                    ' configured default format looked up. The arguments go to GetFormatSizebyName
                    ' in width-then-height order.
                    If dblength = 0 AndAlso dbWidth = 0 Then
                        myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg107"))
                        myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg108") & v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault)
                        GetFormatSizebyName(v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault, dbWidth, dblength)
                    End If
                    ' All collected sheet names go into one PDF at exportFileName, with the single
                    ' size settled above.
                    Dim blprocess As Boolean = Me.ExportPDF(dsExportDocument, exportFileName, listSheet, dbWidth, dblength)

                    If blprocess AndAlso blCom Then
                        myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg060"))
                        Dim oGeneratedFile As New DocPublication.GenerateDoc.GeneratedFile(exportFileName)
                        oFile.Add(oGeneratedFile)
                    Else
                        If blprocess Then
                            blCheck = False
                        Else
                            blCheck = False
                            stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018")
                        End If
                    End If

                Case TypeExport.AllSheetInSeparateFile
                    Dim oListNotePDF As List(Of clInfoNote) = Nothing
                    ' Each sheet's file goes next to exportFileName. Its name is the base name,
                    ' the separator and a two-digit counter: for out\Part.pdf with separator "_",
                    ' the third exported sheet writes out\Part_03.pdf. The "0#" format keeps extra
                    ' digits past 99, for example 100.
                    Dim nameDws As String = Path.GetFileNameWithoutExtension(exportFileName)
                    Dim dir As String = Path.GetDirectoryName(exportFileName)
                    Dim pathPDF As String = System.IO.Path.GetDirectoryName(exportFileName)
                    Dim iIndex As Integer = 0

                    ' Recolouring and pictures run as a separate first pass over every sheet,
                    ' including a Model sheet that is excluded from export. A picture failure
                    ' therefore stops before any file is produced.
                    If blExportMonochrome Or blAddPicture Then
                        For Each objsheet In objsheets
                            objsheet.Activate()
                            If v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_Version = 0 AndAlso blExportMonochrome Then SetColorMonochrome(dsDoc)
                            If blAddPicture Then
                                If AddPicture(dsDoc, objsheet) = False Then
                                    stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018-1")
                                    Return False
                                End If
                            End If
                        Next
                    End If

                    ' Model is skipped only when blNoExportModel is True. Skipped sheets do not
                    ' advance iIndex, so file numbers stay consecutive.
                    For Each objsheet In objsheets
                        If blNoExportModel = False OrElse objsheet.Name.ToString.ToLower <> "Model".ToLower Then

                            ' listSheet is reused here and holds exactly one name per export.
                            listSheet.Clear()
                            listSheet.Add(objsheet.Name)

                            ' Sizes carry over between sheets: a sheet with no matching row and no
                            ' auto format keeps the previous sheet's dblength and dbWidth.
                            If lstFormat Is Nothing = False Then
                                Try
                                    If True Then
                                        Dim stName As String = objsheet.Name
                                        Dim lst As String() = lstFormat.Find(Function(m1) m1(0).ToLower = stName.ToLower)
                                        If lst Is Nothing = False Then
                                            dblength = CDbl(lst(1))
                                            dbWidth = CDbl(lst(2))
                                            If dblength = 0 And dbWidth = 0 Then
                                                myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg107"))
                                                myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg108") & v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault)
                                                GetFormatSizebyName(v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormatAutoDefault, dbWidth, dblength)
                                            End If
                                        End If

                                    End If
                                Catch ex As Exception
                                    stcomment = stcomment & "<BR>" & objsheet.Name & ": " & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg098") & ": " & ex.Message
                                    blCom = False
                                End Try
                            End If
                            ' oListNotePDF is never filled in this branch, so each sheet is
                            ' activated and scanned afresh by GetFormatAuto. The detected size
                            ' overrides the row read above.
                            If blFormatAuto Then
                                objsheet.Activate()
                                getAutoFormat(dsDoc, oListNotePDF, dbWidth, dblength)
                            End If
                            ' exportFileName is ByVal, so overwriting it here changes only this
                            ' call's copy.
                            exportFileName = System.IO.Path.Combine(dir, nameDws & stSeparator_MultiSheet & (iIndex + 1).ToString("0#") & ".pdf")
                            Dim blprocess As Boolean = Me.ExportPDF(dsExportDocument, exportFileName, listSheet, dbWidth, dblength)

                            If blprocess AndAlso blCom Then
                                Dim oGeneratedFile As New DocPublication.GenerateDoc.GeneratedFile(exportFileName)
                                ' The GeneratedFile gets an empty LayerName and a SuffixeName
                                ' equal to the text appended to the base name, for example "_03".
                                oGeneratedFile.LayerName = ""
                                oGeneratedFile.SuffixeName = stSeparator_MultiSheet & (iIndex + 1).ToString("0#")
                                oFile.Add(oGeneratedFile)
                            Else
                                If blprocess Then
                                    blCheck = False

                                Else

                                    blCheck = False
                                    ' A failed sheet is named in stcomment, and the loop continues
                                    ' with the next sheet.
                                    stcomment = stcomment & "<BR>" &
                                    myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg099") & objsheet.Name
                                End If
                            End If
                            iIndex = iIndex + 1
                        End If
                    Next

                Case TypeExport.ModelOnly
                    ' Only a sheet named Model, in any letter case, is exported. If none exists,
                    ' listSheet is empty and ExportPDF is still called with it.
                    For Each objsheet In objsheets
                        If objsheet.Name.ToString.ToLower = "Model".ToLower Then
                            Dim oListNotePDF As List(Of clInfoNote) = Nothing
                            If v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_Version = 0 AndAlso blExportMonochrome Then
                                objsheet.Activate()
                                oListNotePDF = SetColorMonochrome(dsDoc)
                            End If
                            If blAddPicture Then
                                If AddPicture(dsDoc, objsheet) = False Then
                                    stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018-1")
                                    Return False
                                End If
                            End If
                            If blFormatAuto Then
                                getAutoFormat(dsDoc, oListNotePDF, dbWidth, dblength)
                            End If
                            listSheet.Add(objsheet.Name)
                            ' Here a matching row overrides the auto-detected size. No fallback to
                            ' the configured default follows for a zero row.
                            If lstFormat Is Nothing = False Then
                                Try
                                    If True Then
                                        Dim stName As String = objsheet.Name
                                        Dim lst As String() = lstFormat.Find(Function(m1) m1(0).ToLower = stName.ToLower)
                                        If lst Is Nothing = False Then
                                            dblength = CDbl(lst(1))
                                            dbWidth = CDbl(lst(2))
                                        End If
                                    End If
                                Catch ex As Exception
                                    stcomment = stcomment & "<BR>" & objsheet.Name & ": " & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg098") & ": " & ex.Message
                                    blCom = False
                                End Try
                            End If
                            Exit For
                        End If
                    Next

                    ' The single Model export uses whichever size the row or auto format left.
                    Dim blprocess As Boolean = Me.ExportPDF(dsExportDocument, exportFileName, listSheet, dbWidth, dblength)

                    If blprocess AndAlso blCom Then
                        myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg060"))
                        Dim oGeneratedFile As New DocPublication.GenerateDoc.GeneratedFile(exportFileName)
                        oFile.Add(oGeneratedFile)
                    Else
                        If blprocess Then
                            blCheck = False
                        Else
                            blCheck = False
                            stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018")
                        End If
                    End If

                ' Reached by any intTypeExport value outside the enumeration.
                Case Else
                    blCheck = False
                    stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018-3")
            End Select


            ' The document is closed in Finally, on every exit path.
            Return blCheck

        Catch ex As Exception
            ' Any unexpected COM or conversion error fails the whole file. Files already added to
            ' oFile by the separate-file branch stay in the list.
            myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg061") & ex.Message)
            stcomment = stcomment & "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg061") & ex.Message
            Return False
        Finally
            ' Each cleanup step has its own Try, so a failed close still hides DraftSight. False
            ' is passed as the save flag, so explode, recolour and picture changes are not written
            ' to the source drawing.
            Try : dsApp.CloseDocument(docName, False) : Catch : End Try
            Try : dsApp.Visible = False : Catch : End Try
        End Try

    End Function

    ''' <summary>
    ''' Add a picture in active sheet at specified location
    ''' </summary>
    ''' <param name="dsdoc"></param>
    ''' <param name="Sheets"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddPicture(ByVal dsdoc As DraftSight.Interop.dsAutomation.Document, ByVal Sheets As DraftSight.Interop.dsAutomation.ISheet) As Boolean
        ' Activates the sheet, then inserts the image from PathPicture through the document
        ' model's sketch manager at (XPicture, YPicture, 0) with ScalePicture and RotationPicture.
        ' It shows the image transparent and clipped, then rebuilds all viewports. Any failure is
        ' logged and returns False, which ConvertFile treats as fatal.
        Try
            Dim tmpModel As DraftSight.Interop.dsAutomation.Model = dsdoc.GetModel

            Sheets.Activate()
            Dim tmpsketchManager As DraftSight.Interop.dsAutomation.SketchManager = tmpModel.GetSketchManager()
            Dim tmpINoteObj As DraftSight.Interop.dsAutomation.ReferenceImage
            tmpINoteObj = tmpsketchManager.InsertPicture(PathPicture, XPicture, YPicture, 0, ScalePicture, RotationPicture)
            tmpINoteObj.ShowImage = True
            tmpINoteObj.Transparency = True
            tmpINoteObj.ShowClipped = True
            tmpINoteObj.Visible = True
            dsdoc.Rebuild(DraftSight.Interop.dsAutomation.dsRebuildType_e.dsRebuildType_AllViewports)

            Return True
        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & "Error in AddPicture")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' export a list of sheet name in a PDF file
    ''' </summary>
    ''' <param name="dsExportDocument">Document contain sheets</param>
    ''' <param name="exportFileName">path of PDF</param>
    ''' <param name="nameSheet">List of sheet name</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ExportPDF(ByVal dsExportDocument As DraftSight.Interop.dsAutomation.DocumentExporter, ByVal exportFileName As String, ByVal vnamesSheet As List(Of String), ByVal dbWidth As Double, ByVal dblength As Double) As Boolean
        ' Version 1 uses the settings-based exporter and needs DraftSight 18 or later, an English
        ' UI and an accepted paper-size name. Any other version value uses the older ExportToPdf
        ' call with the raw width and length. Every failure returns False, which ConvertFile
        ' reports with msg018 or msg099.
        Try
            If v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_Version = 1 Then
                ' Val reads the leading number of the text before the first dot. For example,
                ' "17.0" gives 17 and takes the msg061-2 branch.
                If Val(stVersionDraftsight.Split(CChar("."))(0)) >= 18 Then

                    Dim exportSettings As DraftSight.Interop.dsAutomation.ExportSettings

                    'crate nueva sesion de export para pdf
                    exportSettings = dsExportDocument.CreateExportSettings

                    'adicionar las ho las sheet
                    exportSettings.Sheets = vnamesSheet.ToArray

                    'mrgenes   
                    Try
                        ' Margins are passed in the configured order H, B, G, D. A rejected value
                        ' is only logged, and the export continues.
                        exportSettings.SetPrintMargins(v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginH, v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginB, v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginG, v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MarginD)
                    Catch ex As Exception
                        myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & "Error margins")
                    End Try

                    'add style of plot
                    If v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedTraceurStyle Then
                        ' The print style table is set only when configured. With version 1,
                        ' ConvertFile did no recolouring, so this table is the only colour control
                        ' applied to the PDF.
                        exportSettings.PrintStyleTable = v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_TraceurName
                    End If
                    ' The bitmap resolution flag and value, and PDF layer output, are always
                    ' assigned from configuration.
                    exportSettings.EnableCustomBitmapResolution = v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedPPP
                    exportSettings.CustomBitmapResolution = v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_PPPValue
                    exportSettings.EnableLayersInPDFFile = v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_UsedLayerPDF

                    Dim tmpAry As Object = Nothing
                    ' The sizes DraftSight offers are used only to log the choices when the
                    ' requested size is not accepted.
                    exportSettings.GetAvailablePaperSizes(tmpAry)

                    ' Paper sizes are requested by English names, so any other UI language fails
                    ' the export before a size is set.
                    If language <> DraftSight.Interop.dsAutomation.dsLanguage_e.dsLanguage_English Then
                        myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg062-2"))
                        Return False
                    End If
                    ' Width comes first in the key. For example, width 420 and length 297 give
                    ' "420x297" and the name "ISO_A3_(420.00_x_297.00_MM)".
                    Dim stWidthHeightAbv As String = GetCorrespondingFormat(CInt(dbWidth), CInt(dblength), False)
                    ' CInt rounds halves to even, so 8.5 becomes 8, "11x8" finds no case and the
                    ' result is "". These two lines set the ANSI A names for 11 by 8.5 and 8.5 by
                    ' 11 directly.
                    If dbWidth = 11 AndAlso dblength = 8.5 Then stWidthHeightAbv = "ANSI_A_(11.00_x_8.50_Inches)"
                    If dbWidth = 8.5 AndAlso dblength = 11 Then stWidthHeightAbv = "ANSI_A_(8.50_x_11.00_Inches)"
                    ' The underscore name is tried first. VB evaluates the condition below as
                    ' (PaperSize = spaced name) = False, so when the property reads back
                    ' differently, the same name with spaces is assigned, for example "ISO A3
                    ' (420.00 x 297.00 MM)".
                    exportSettings.PaperSize = stWidthHeightAbv
                    If exportSettings.PaperSize = stWidthHeightAbv.Replace("_", " ") = False Then
                        exportSettings.PaperSize = stWidthHeightAbv.Replace("_", " ")
                    End If
                    myPDMstandard.myCAD_WriteInLog("Format: " & CStr(dbWidth) & "x" & CStr(dblength) & " ->" & exportSettings.PaperSize)
                    ' The size counts as accepted when the value read back, with spaces turned
                    ' into underscores, equals the requested name. An empty name or any other
                    ' reading logs every available size and returns False.
                    If stWidthHeightAbv = "" Or stWidthHeightAbv <> exportSettings.PaperSize.Replace(" ", "_") Then
                        myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg062-1"))
                        For Each item In tmpAry
                            myPDMstandard.myCAD_WriteInLog(vbTab & item)
                        Next
                        Return False
                    End If

                    Return dsExportDocument.ExportToPdf2(exportFileName, exportSettings)
                Else
                    myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg061-2"))
                    Return False

                End If
            Else
                Dim blprocess As Boolean
                ' Legacy path: width and length go straight to DraftSight, and the success flag
                ' comes back through the ByRef last argument.
                dsExportDocument.ExportToPdf(exportFileName, vnamesSheet.ToArray, dbWidth, dblength, blprocess)
                Return blprocess

            End If
        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & "Error in ExportPDF")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get Width and high in mm for format name in sheet. For custom format like A4 or 420mm
    ''' </summary>
    ''' <param name="stFormat">name of format</param>
    ''' <param name="dbWidth">width in mm</param>
    ''' <param name="dbHeight">height in mm</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFormatSizebyName(ByRef stFormat As String, ByRef dbWidth As String, ByRef dbHeight As String) As Boolean
        ' Searches GetNodesMapping, not oMapping, for the first node whose Name equals stFormat,
        ' ignoring case. It copies that node's Width and Height text into the ByRef parameters; an
        ' absent child leaves its parameter unchanged. It returns False with msg103 when no node
        ' matches or the mapping could not be loaded; in that case the For Each over Nothing
        ' throws and the inner Catch clears oNode.
        Try
            myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & myPDMstandard.mcmyCAD.Traduction("DocPublication.msg102") & stFormat)
            Dim oNode As Xml.XmlNode = Nothing
            Try
                For Each oNode2 As Xml.XmlNode In GetNodesMapping()
                    Try
                        If oNode2.Attributes("Name").InnerText.ToLower = stFormat.ToLower Then
                            oNode = oNode2
                            Exit For
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
                oNode = Nothing
            End Try

            If oNode Is Nothing = False Then
                For Each oFSize As Xml.XmlNode In oNode.ChildNodes
                    If oFSize.Name = "Width" Then
                        dbWidth = oFSize.InnerText
                    ElseIf oFSize.Name = "Height" Then
                        dbHeight = oFSize.InnerText
                    End If
                Next
                ' Logs the values as they stand after the copy, including any that the node did
                ' not supply.
                myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & "Width: " & dbWidth & vbTab & "Height: " & dbHeight)
                Return True
            Else
                myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & myPDMstandard.mcmyCAD.Traduction("DocPublication.msg103"))
                Return False
            End If
        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & "Error in GetFormatSizebyName")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads the mapping XML from the configured stream, or from the embedded resource when none is
    ''' configured. The configured stream is rewound to position 0, so every call reads it from the
    ''' start. Returns the root element's children, one per format; any load error is logged and
    ''' yields Nothing.
    ''' </summary>
    Public Function GetNodesMapping() As Xml.XmlNodeList
        Try
            Dim xmlDoc As New Xml.XmlDocument()
            Dim streamDoc As Stream
            If v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat Is Nothing Then
                streamDoc = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPublication_2014.XMLFormatSize.xml")
            Else
                streamDoc = v_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat
                streamDoc.Position = 0
            End If
            xmlDoc.Load(streamDoc)

            Return xmlDoc.DocumentElement.ChildNodes

        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & "Error in GetNodesMapping")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses notes already collected during recolouring when they are given; otherwise it scans the
    ''' drawing with GetFormatAuto. Exactly one distinct format note selects its size from oMapping
    ''' and returns True. None or several fall back to stFormatDefault and return False; for
    ''' example, notes "A3" and "A4" on one sheet are logged as ambiguous and the default size is
    ''' used.
    ''' </summary>
    Public Function getAutoFormat(ByVal dsDoc As DraftSight.Interop.dsAutomation.Document, ByVal oFormatDWG As List(Of clInfoNote), ByRef dbWidth As Double, ByRef dbHeight As Double) As Boolean
        If oFormatDWG Is Nothing Then oFormatDWG = GetFormatAuto(dsDoc)
        If oFormatDWG.Count = 1 Then
            myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg105") & oFormatDWG(0).text)
            getMappingByName(oFormatDWG(0).text, dbWidth, dbHeight)

            Return True
        Else
            If oFormatDWG.Count > 1 Then
                myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg106"))
                For Each ofn As clInfoNote In oFormatDWG
                    myPDMstandard.myCAD_WriteInLog(vbTab & ofn.text)
                Next
            Else
                myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg107"))
            End If
            myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg108") & Me.stFormatDefault)
            getMappingByName(stFormatDefault, dbWidth, dbHeight)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Compares Name exactly, letter case included, and does not stop at a match, so a later node
    ''' with the same name overwrites an earlier one's sizes. A node whose Width or Height is not
    ''' numeric throws inside its Try and is skipped, possibly after Width was already set. No match
    ''' leaves both values unchanged.
    ''' </summary>
    Private Sub getMappingByName(ByVal stname As String, ByRef dbWidth As Double, ByRef dbHeight As Double)
        For Each oNode As Xml.XmlNode In Me.oMapping
            Try
                If oNode.Attributes("Name").InnerText = stname Then
                    For Each oFSize As Xml.XmlNode In oNode.ChildNodes
                        If oFSize.Name = "Width" Then
                            dbWidth = CDbl(oFSize.InnerText)
                        ElseIf oFSize.Name = "Height" Then
                            dbHeight = CDbl(oFSize.InnerText)
                        End If

                    Next
                    myPDMstandard.myCAD_WriteInLog("" & vbTab & vbTab & "Width: " & dbWidth & vbTab & "Height: " & dbHeight)
                End If
            Catch ex As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Get the corresponding format by the size in mm
    ''' </summary>
    ''' <param name="X">high</param>
    ''' <param name="Y">long</param>
    ''' <param name="blExpand">to obtain expand format</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCorrespondingFormat(ByVal X As Integer, ByVal Y As Integer, ByVal blExpand As Boolean) As String

        ' Builds the key as X, "x", Y, so order matters: 297 and 210 give "297x210" and the
        ' landscape A4 name, while 210 and 297 give the portrait one. blExpand picks the name with
        ' "expand" after the series. ISO keys are millimetres; ARCH and ANSI keys are inches. An
        ' unknown size returns "", which ExportPDF treats as no match.
        Dim stDim As String = CStr(X) & "x" & CStr(Y)
        stDim = stDim.Replace(",", ".")
        Select Case stDim
            Case "1189x841"
                If blExpand Then
                    Return "ISO_expand_A0_(1189.00_x_841.00_MM)"
                Else
                    Return "ISO_A0_(1189.00_x_841.00_MM)"
                End If

            Case "841x1189"
                If blExpand Then
                    Return "ISO_expand_A0_(841.00_x_1189.00_MM)"
                Else
                    Return "ISO_A0_(841.00_x_1189.00_MM)"
                End If

            Case "841x594"
                If blExpand Then
                    Return "ISO_expand_A1_(841.00_x_594.00_MM)"
                Else
                    Return "ISO_A1_(841.00_x_594.00_MM)"
                End If
            Case "594x841"
                If blExpand Then
                    Return "ISO_expand_A1_(594.00_x_841.00_MM)"
                Else
                    Return "ISO_A1_(594.00_x_841.00_MM)"
                End If
            Case "594x420"
                If blExpand Then
                    Return "ISO_expand_A2_(594.00_x_420.00_MM)"
                Else
                    Return "ISO_A2_(594.00_x_420.00_MM)"
                End If

            Case "420x594"
                If blExpand Then
                    Return "ISO_expand_A2_(420.00_x_594.00_MM)"
                Else
                    Return "ISO_A2_(420.00_x_594.00_MM)"
                End If
            Case "420x297"
                If blExpand Then
                    Return "ISO_expand_A3_(420.00_x_297.00_MM)"
                Else
                    Return "ISO_A3_(420.00_x_297.00_MM)"
                End If
            Case "297x420"
                If blExpand Then
                    Return "ISO_expand_A3_(297.00_x_420.00_MM)"
                Else
                    Return "ISO_A3_(297.00_x_420.00_MM)"
                End If
            Case "297x210"
                If blExpand Then
                    Return "ISO_expand_A4_(297.00_x_210.00_MM)"
                Else
                    Return "ISO_A4_(297.00_x_210.00_MM)"
                End If
            Case "210x297"
                If blExpand Then
                    Return "ISO_expand_A4_(210.00_x_297.00_MM)"
                Else
                    Return "ISO_A4_(210.00_x_297.00_MM)"
                End If
            Case "42x30"
                If blExpand Then
                    Return "ARCH_expand_E1_(42.00_x_30.00_Inches)"
                Else
                    Return "ARCH_E1_(42.00_x_30.00_Inches)"
                End If
            Case "30x42"
                If blExpand Then
                    Return "ARCH_expand_E1_(30.00_x_42.00_Inches)"
                Else
                    Return "ARCH_E1_(30.00_x_42.00_Inches)"
                End If
            Case "48x36"
                If blExpand Then
                    Return "ARCH_expand_E_(48.00_x_36.00_Inches)"
                Else
                    Return "ARCH_E_(48.00_x_36.00_Inches)"
                End If
            Case "36x48"
                If blExpand Then
                    Return "ARCH_expand_E_(36.00_x_48.00_Inches)"
                Else
                    Return "ARCH_E_(36.00_x_48.00_Inches)"
                End If
            Case "36x24"
                If blExpand Then
                    Return "ARCH_expand_D_(36.00_x_24.00_Inches)"
                Else
                    Return "ARCH_D_(36.00_x_24.00_Inches)"
                End If
            Case "24x36"
                If blExpand Then
                    Return "ARCH_expand_D_(24.00_x_36.00_Inches)"
                Else
                    Return "ARCH_D_(24.00_x_36.00_Inches)"
                End If
            Case "24x18"
                If blExpand Then
                    Return "ARCH_expand_C_(24.00_x_18.00_Inches)"
                Else
                    Return "ARCH_C_(24.00_x_18.00_Inches)"
                End If
            Case "18x24"
                If blExpand Then
                    Return "ARCH_expand_C_(18.00_x_24.00_Inches)"
                Else
                    Return "ARCH_C_(18.00_x_24.00_Inches)"
                End If
            Case "44x34" 'ANSI E
                If blExpand Then
                    Return "ANSI_expand_E_(44.00_x_34.00_Inches)"
                Else
                    Return "ANSI_E_(44.00_x_34.00_Inches)"
                End If
            Case "34x44"
                If blExpand Then
                    Return "ANSI_expand_E_(34.00_x_44.00_Inches)"
                Else
                    Return "ANSI_E_(34.00_x_44.00_Inches)"
                End If
            Case "34x22"
                If blExpand Then
                    Return "ANSI_expand_D_(34.00_x_22.00_Inches)"
                Else
                    Return "ANSI_D_(34.00_x_22.00_Inches)"
                End If
            Case "22x34"
                If blExpand Then
                    Return "ANSI_expand_D_(22.00_x_34.00_Inches)"
                Else
                    Return "ANSI_D_(22.00_x_34.00_Inches)"
                End If
            Case "22x17" 'ANSI C
                If blExpand Then
                    Return "ANSI_expand_C_(22.00_x_17.00_Inches)"
                Else
                    Return "ANSI_C_(22.00_x_17.00_Inches)"
                End If
            Case "17x22"
                If blExpand Then
                    Return "ANSI_expand_C_(17.00_x_22.00_Inches)"
                Else
                    Return "ANSI_C_(17.00_x_22.00_Inches)"
                End If
            Case "17x11" 'ANSI B
                If blExpand Then
                    Return "ANSI_expand_B_(17.00_x_11.00_Inches)"
                Else
                    Return "ANSI_B_(17.00_x_11.00_Inches)"
                End If
            Case "11x17"
                If blExpand Then
                    Return "ANSI_expand_B_(11.00_x_17.00_Inches)"
                Else
                    Return "ANSI_B_(11.00_x_17.00_Inches)"
                End If

            Case "11x8.5"
                If blExpand Then
                    Return "ANSI_expand_A_(11.00_x_8.50_Inches)"
                Else
                    Return "ANSI_A_(11.00_x_8.50_Inches)"
                End If
            Case "8.5x11"
                If blExpand Then
                    Return "ANSI_expand_A_(8.50_x_11.00_Inches)"
                Else
                    Return "ANSI_A_(8.50_x_11.00_Inches)"
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' SetColor All white color
    ''' </summary>
    ''' <param name="dsDoc">Document</param>
    ''' <returns>List of column find</returns>
    ''' <remarks></remarks>
    Private Function SetColorMonochrome(ByVal dsDoc As DraftSight.Interop.dsAutomation.Document) As List(Of clInfoNote)
        ' Selects everything, explodes the selection when it is non-empty, and selects again. It
        ' then walks the selected objects, recolouring each listed type to RGB 255,255,255 and
        ' leaving unlisted types as they are. Notes and simple notes also add their text to the
        ' returned list when it matches a mapping name. The explode is not undone, and an
        ' exception ends the walk silently with the list gathered so far.
        Dim listFormat As New List(Of clInfoNote)
        Try
            Dim selMgr As DraftSight.Interop.dsAutomation.SelectionManager = dsDoc.GetSelectionManager()
            Dim selectObject As Object
            Dim selectObjects As System.Array
            Dim aTypes() As DraftSight.Interop.dsAutomation.dsObjectType_e
            Dim i As Integer = 0
            dsApp.RunCommand("_SELECTALL", False)
            selectObjects = CType(selMgr.GetSelectedObjects(DraftSight.Interop.dsAutomation.dsSelectionSetType_e.dsSelectionSetType_Current, aTypes), Array)
            'select all 
            If selectObjects Is Nothing = False AndAlso selectObjects.Length > 0 Then
                dsApp.RunCommand("_EXPLODE", False)
                dsApp.RunCommand("_SELECTALL", False)
            End If

            ' DraftSight stays hidden during the walk and is shown again afterwards, even when an
            ' exception cut the walk short.
            dsApp.Visible = False

            'Get all object selected for SelectionSetTypeAll
            selectObjects = CType(selMgr.GetSelectedObjects(DraftSight.Interop.dsAutomation.dsSelectionSetType_e.dsSelectionSetType_Current, aTypes), Array)

            'Loop through all objects in collection to select the specific type
            If Not (selectObjects Is Nothing) Then
                For Each selectObject In selectObjects
                    ' aTypes is filled by GetSelectedObjects in the same order as the objects. i
                    ' advances once per object, keeping aTypes(i) aligned with selectObject.
                    Select Case (aTypes(i))
                        'Colorlar los diferentes elements

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsAttributeDefinitionType
                            ColorAttributeDefinition(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsAttributeInstanceType
                            ColorAttributeInstance(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsBlockInstanceType
                            ColorBlockInstance(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsCircleType
                            ColorCircle(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsCircleArcType
                            ColorCircleArc(selectObject)

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsEllipseArcType
                            ColorEllipseArc(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsEmbeddedObjectType
                            ColorEmbeddedObject(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsFaceType
                            ColorFace(selectObject)

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsGeneralDimensionType
                            ColorGeneralDimension(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsHatchType
                            ColorHatch(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsInfiniteLineType
                            ColorInfiniteLine(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsLayerType
                            ColorLayer(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsLeaderType
                            ColorLeader(selectObject)

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsLineType
                            ColorLine(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsNoteType
                            ColorNote(selectObject, listFormat)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsPointType
                            ColorPoint(selectObject)

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsPolyFaceMeshType
                            ColorPolyFaceMesh(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsPolygonMeshType
                            ColorPolygonMesh(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsPolyLineType
                            ColorPolyLine(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsPolyLine3DType
                            ColorPolyLine3D(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsRayType
                            ColorRay(selectObject)

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsRegionType
                            ColorRegion(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsRichLineType
                            ColorRichLine(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsRichLineStyleType
                            ColorRichLineStyle(selectObject)

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsShapeType
                            ColorShape(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsSimpleNoteType
                            ColorSimpleNote(selectObject, listFormat)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsSolidType
                            ColorSolid(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsSolidBackgroundType
                            ColorSolidBackground(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsSplineType
                            ColorSpline(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsTableType
                            ColorTable(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsToleranceType
                            ColorTolerance(selectObject)
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsTraceType
                            ColorTrace(selectObject)

                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsViewportType
                            ColorViewport(selectObject)

                    End Select
                    i = i + 1
                Next
            End If
        Catch ex As Exception
        End Try
        dsApp.Visible = True
        Return listFormat
    End Function

    ''' <summary>
    ''' Runs the same select, explode and reselect sequence as SetColorMonochrome, but only reads
    ''' notes. It keeps one entry per distinct text found in olistMappingFormat, together with the
    ''' note's position, so repeated notes with the same text count once and getAutoFormat sees a
    ''' single format. olistMappingFormat must be filled, which ConvertFile does whenever
    ''' blFormatAuto is True, the only case that reaches this method.
    ''' </summary>
    Private Function GetFormatAuto(ByVal dsDoc As DraftSight.Interop.dsAutomation.Document) As List(Of clInfoNote)
        Dim listFormat As New List(Of clInfoNote)
        Try
            Dim selMgr As DraftSight.Interop.dsAutomation.SelectionManager = dsDoc.GetSelectionManager()

            Dim selectObject As Object
            Dim selectObjects As System.Array
            Dim aTypes() As DraftSight.Interop.dsAutomation.dsObjectType_e
            Dim i As Integer = 0
            dsApp.RunCommand("_SELECTALL", False)
            selectObjects = CType(selMgr.GetSelectedObjects(DraftSight.Interop.dsAutomation.dsSelectionSetType_e.dsSelectionSetType_Current, aTypes), Array)
            'select all 
            If selectObjects Is Nothing = False AndAlso selectObjects.Length > 0 Then
                dsApp.RunCommand("_EXPLODE", False)
                dsApp.RunCommand("_SELECTALL", False)
            End If

            dsApp.Visible = False

            'Get all object selected for SelectionSetTypeAll
            selectObjects = CType(selMgr.GetSelectedObjects(DraftSight.Interop.dsAutomation.dsSelectionSetType_e.dsSelectionSetType_Current, aTypes), Array)

            'Loop through all objects in collection to select the specific type
            If Not (selectObjects Is Nothing) Then
                For Each selectObject In selectObjects
                    Select Case (aTypes(i))
                        'Colorlar los diferentes elements
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsSimpleNoteType
                            Dim oSimpleNote As DraftSight.Interop.dsAutomation.ISimpleNote = selectObject
                            ' Simple notes are matched by Contents and notes by Text, both exactly
                            ' and with letter case, against the mapping names.
                            If olistMappingFormat.Contains(oSimpleNote.Contents) AndAlso listFormat.Find(Function(m1 As clInfoNote) m1.text = oSimpleNote.Contents) Is Nothing Then
                                Dim p1 As Double, p2 As Double, p3 As Double
                                oSimpleNote.GetPosition(p1, p2, p3)
                                Dim oInfo As New clInfoNote(p1, p2, p3, oSimpleNote.Contents)
                                listFormat.Add(oInfo)
                            End If
                        Case DraftSight.Interop.dsAutomation.dsObjectType_e.dsNoteType
                            Dim oNote As DraftSight.Interop.dsAutomation.INote = selectObject
                            If olistMappingFormat.Contains(oNote.Text) AndAlso listFormat.Find(Function(m1 As clInfoNote) m1.text = oNote.Text) Is Nothing Then
                                Dim p1 As Double, p2 As Double, p3 As Double
                                oNote.GetPosition(p1, p2, p3)
                                Dim oInfo As New clInfoNote(p1, p2, p3, oNote.Text)
                                listFormat.Add(oInfo)
                            End If
                    End Select
                    i = i + 1
                Next
            End If
        Catch ex As Exception
        End Try
        Try
            ' Issues three undo commands, one per command run in the non-empty branch, whether or
            ' not that branch ran. Each runs in the same Try, so the first failure skips the rest.
            dsApp.RunCommand("_U", False)
            dsApp.RunCommand("_U", False)
            dsApp.RunCommand("_U", False)
        Catch : End Try
        dsApp.Visible = True
        Return listFormat
    End Function

    ''' <summary>
    ''' Each Color helper below follows this pattern: cast the selected object to its interface,
    ''' read its Color object, set RGB 255,255,255 and assign it back through the property. A cast
    ''' or COM error is swallowed, so one entity that cannot be recoloured never stops the walk in
    ''' SetColorMonochrome.
    ''' </summary>
    Private Sub ColorPoint(ByVal selectObject As Object)
        Try
            Dim DSPoint As DraftSight.Interop.dsAutomation.IPoint
            DSPoint = selectObject
            Dim pointColor As DraftSight.Interop.dsAutomation.Color = DSPoint.Color
            pointColor.SetRGBColor(255, 255, 255)
            DSPoint.Color = pointColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorPolyFaceMesh(ByVal selectObject As Object)
        Try
            Dim dsPolyFaceMesh As DraftSight.Interop.dsAutomation.IPolyFaceMesh
            dsPolyFaceMesh = selectObject
            Dim polyFaceMeshColor As DraftSight.Interop.dsAutomation.Color = dsPolyFaceMesh.Color
            polyFaceMeshColor.SetRGBColor(255, 255, 255)
            dsPolyFaceMesh.Color = polyFaceMeshColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorPolygonMesh(ByVal selectObject As Object)
        Try
            Dim dsPolygonMesh As DraftSight.Interop.dsAutomation.IPolygonMesh
            dsPolygonMesh = selectObject
            Dim polygonMeshColor As DraftSight.Interop.dsAutomation.Color = dsPolygonMesh.Color
            polygonMeshColor.SetRGBColor(255, 255, 255)
            dsPolygonMesh.Color = polygonMeshColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorPolyLine(ByVal selectObject As Object)
        Try
            Dim dsPolyLine As DraftSight.Interop.dsAutomation.IPolyLine
            dsPolyLine = selectObject
            Dim polyLineColor As DraftSight.Interop.dsAutomation.Color = dsPolyLine.Color
            polyLineColor.SetRGBColor(255, 255, 255)
            dsPolyLine.Color = polyLineColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorPolyLine3D(ByVal selectObject As Object)
        Try
            Dim dsPolyLine3D As DraftSight.Interop.dsAutomation.IPolyLine3D
            dsPolyLine3D = selectObject
            Dim polyLine3DColor As DraftSight.Interop.dsAutomation.Color = dsPolyLine3D.Color
            polyLine3DColor.SetRGBColor(255, 255, 255)
            dsPolyLine3D.Color = polyLine3DColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorRay(ByVal selectObject As Object)
        Try
            Dim dsRay As DraftSight.Interop.dsAutomation.IRay
            dsRay = selectObject
            Dim rayColor As DraftSight.Interop.dsAutomation.Color = dsRay.Color
            rayColor.SetRGBColor(255, 255, 255)
            dsRay.Color = rayColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorRegion(ByVal selectObject As Object)
        Try

            Dim dsRegion As DraftSight.Interop.dsAutomation.IRegion
            dsRegion = selectObject
            Dim regionColor As DraftSight.Interop.dsAutomation.Color = dsRegion.Color
            regionColor.SetRGBColor(255, 255, 255)
            dsRegion.Color = regionColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorRichLineStyle(ByVal selectObject As Object)
        Try
            Dim dsRichLineStyle As DraftSight.Interop.dsAutomation.IRichLineStyle
            dsRichLineStyle = selectObject
            Dim richLineStyleColor As DraftSight.Interop.dsAutomation.Color = dsRichLineStyle.Color
            richLineStyleColor.SetRGBColor(255, 255, 255)
            dsRichLineStyle.Color = richLineStyleColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorShape(ByVal selectObject As Object)
        Try
            Dim dsShape As DraftSight.Interop.dsAutomation.IShape
            dsShape = selectObject
            Dim shapeColor As DraftSight.Interop.dsAutomation.Color = dsShape.Color
            shapeColor.SetRGBColor(255, 255, 255)
            dsShape.Color = shapeColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorEllipseArc(ByVal selectObject As Object)
        Try
            Dim dsEllipseArc As DraftSight.Interop.dsAutomation.IEllipseArc
            dsEllipseArc = selectObject
            Dim ellipseArcColor As DraftSight.Interop.dsAutomation.Color = dsEllipseArc.Color
            ellipseArcColor.SetRGBColor(255, 255, 255)
            dsEllipseArc.Color = ellipseArcColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorEmbeddedObject(ByVal selectObject As Object)
        Try
            Dim dsEmbeddedObject As DraftSight.Interop.dsAutomation.IEmbeddedObject
            dsEmbeddedObject = selectObject
            Dim embeddedObjectColor As DraftSight.Interop.dsAutomation.Color = dsEmbeddedObject.Color
            embeddedObjectColor.SetRGBColor(255, 255, 255)
            dsEmbeddedObject.Color = embeddedObjectColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorFace(ByVal selectObject As Object)
        Try
            Dim dsFace As DraftSight.Interop.dsAutomation.IFace
            dsFace = selectObject
            Dim faceColor As DraftSight.Interop.dsAutomation.Color = dsFace.Color
            faceColor.SetRGBColor(255, 255, 255)
            dsFace.Color = faceColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorGeneralDimension(ByVal selectObject As Object)
        Try
            Dim dsGeneralDimension As DraftSight.Interop.dsAutomation.IGeneralDimension
            dsGeneralDimension = selectObject
            Dim generalDimensionColor As DraftSight.Interop.dsAutomation.Color = dsGeneralDimension.Color
            generalDimensionColor.SetRGBColor(255, 255, 255)
            dsGeneralDimension.Color = generalDimensionColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorHatch(ByVal selectObject As Object)
        Try
            Dim dsHatch As DraftSight.Interop.dsAutomation.IHatch
            dsHatch = selectObject
            Dim hatchColor As DraftSight.Interop.dsAutomation.Color = dsHatch.Color
            hatchColor.SetRGBColor(255, 255, 255)
            dsHatch.Color = hatchColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorInfiniteLine(ByVal selectObject As Object)
        Try
            Dim dsInfiniteLine As DraftSight.Interop.dsAutomation.IInfiniteLine
            dsInfiniteLine = selectObject
            Dim infiniteLineColor As DraftSight.Interop.dsAutomation.Color = dsInfiniteLine.Color
            infiniteLineColor.SetRGBColor(255, 255, 255)
            dsInfiniteLine.Color = infiniteLineColor
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern applied to a layer object, so the layer's own colour is changed rather than a
    ''' single entity's.
    ''' </summary>
    Private Sub ColorLayer(ByVal selectObject As Object)
        Try
            Dim dsLayer As DraftSight.Interop.dsAutomation.ILayer
            dsLayer = selectObject
            Dim layerColor As DraftSight.Interop.dsAutomation.Color = dsLayer.Color
            layerColor.SetRGBColor(255, 255, 255)
            dsLayer.Color = layerColor
        Catch ex As Exception
        End Try


    End Sub
    Private Sub ColorLeader(ByVal selectObject As Object)
        Try
            Dim dsLeader As DraftSight.Interop.dsAutomation.ILeader
            dsLeader = selectObject
            Dim leaderColor As DraftSight.Interop.dsAutomation.Color = dsLeader.Color
            leaderColor.SetRGBColor(255, 255, 255)
            dsLeader.Color = leaderColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorAttributeInstance(ByVal selectObject As Object)
        Try
            Dim dsAttributeInstance As DraftSight.Interop.dsAutomation.IAttributeInstance
            dsAttributeInstance = selectObject
            Dim attributeInstanceColor As DraftSight.Interop.dsAutomation.Color = dsAttributeInstance.Color
            attributeInstanceColor.SetRGBColor(255, 255, 255)
            dsAttributeInstance.Color = attributeInstanceColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorBlockInstance(ByVal selectObject As Object)
        Try
            Dim dsBlockInstance As DraftSight.Interop.dsAutomation.IBlockInstance
            dsBlockInstance = selectObject
            Dim blockInstanceColor As DraftSight.Interop.dsAutomation.Color = dsBlockInstance.Color
            blockInstanceColor.SetRGBColor(255, 255, 255)
            dsBlockInstance.Color = blockInstanceColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorSolidBackground(ByVal selectObject As Object)
        Try
            Dim dsSolidBackground As DraftSight.Interop.dsAutomation.ISolidBackground
            dsSolidBackground = selectObject
            Dim solidBackgroundColor As DraftSight.Interop.dsAutomation.Color = dsSolidBackground.Color
            solidBackgroundColor.SetRGBColor(255, 255, 255)
            dsSolidBackground.Color = solidBackgroundColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorSpline(ByVal selectObject As Object)
        Try
            Dim dsSpline As DraftSight.Interop.dsAutomation.ISpline
            dsSpline = selectObject
            Dim splineColor As DraftSight.Interop.dsAutomation.Color = dsSpline.Color
            splineColor.SetRGBColor(255, 255, 255)
            dsSpline.Color = splineColor
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ColorTable(ByVal selectObject As Object)
        Try
            Dim dsTable As DraftSight.Interop.dsAutomation.ITable
            dsTable = selectObject
            Dim tableColor As DraftSight.Interop.dsAutomation.Color = dsTable.Color
            tableColor.SetRGBColor(255, 255, 255)
            dsTable.Color = tableColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorTolerance(ByVal selectObject As Object)
        Try
            Dim dsTolerance As DraftSight.Interop.dsAutomation.ITolerance
            dsTolerance = selectObject
            Dim toleranceColor As DraftSight.Interop.dsAutomation.Color = dsTolerance.Color
            toleranceColor.SetRGBColor(255, 255, 255)
            dsTolerance.Color = toleranceColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorTrace(ByVal selectObject As Object)
        Try
            Dim dsTrace As DraftSight.Interop.dsAutomation.ITrace
            dsTrace = selectObject
            Dim traceColor As DraftSight.Interop.dsAutomation.Color = dsTrace.Color
            traceColor.SetRGBColor(255, 255, 255)
            dsTrace.Color = traceColor
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ColorViewport(ByVal selectObject As Object)
        Try
            Dim dsViewport As DraftSight.Interop.dsAutomation.IViewport
            dsViewport = selectObject
            Dim viewportColor As DraftSight.Interop.dsAutomation.Color = dsViewport.Color
            viewportColor.SetRGBColor(255, 255, 255)
            dsViewport.Color = viewportColor
        Catch ex As Exception
        End Try


    End Sub
    Private Sub ColorLine(ByVal selectObject As Object)
        Try
            Dim dsLine As DraftSight.Interop.dsAutomation.ILine

            dsLine = selectObject
            Dim lineColor As DraftSight.Interop.dsAutomation.Color = dsLine.Color
            lineColor.SetRGBColor(255, 255, 255)
            dsLine.Color = lineColor
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ColorCircle(ByVal selectObject As Object)
        Try
            Dim dsCircle As DraftSight.Interop.dsAutomation.ICircle
            dsCircle = selectObject
            Dim circleColor As DraftSight.Interop.dsAutomation.Color = dsCircle.Color
            circleColor.SetRGBColor(255, 255, 255)
            dsCircle.Color = circleColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorCircleArc(ByVal selectObject As Object)
        Try
            Dim dsCircleArc As DraftSight.Interop.dsAutomation.ICircleArc
            dsCircleArc = selectObject
            Dim circleArcColor As DraftSight.Interop.dsAutomation.Color = dsCircleArc.Color
            circleArcColor.SetRGBColor(255, 255, 255)
            dsCircleArc.Color = circleArcColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorRichLine(ByVal selectObject As Object)
        Try
            Dim dsRichLine As DraftSight.Interop.dsAutomation.IRichLine
            dsRichLine = selectObject
            Dim richLineColor As DraftSight.Interop.dsAutomation.Color = dsRichLine.Color
            richLineColor.SetRGBColor(255, 255, 255)
            dsRichLine.Color = richLineColor
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ColorSolid(ByVal selectObject As Object)
        Try
            Dim dsSolid As DraftSight.Interop.dsAutomation.ISolid
            dsSolid = selectObject
            Dim solidColor As DraftSight.Interop.dsAutomation.Color = dsSolid.Color
            solidColor.SetRGBColor(255, 255, 255)
            dsSolid.Color = solidColor
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records the format note before recolouring, so a match is kept even if the colour change
    ''' then fails. blFormatAuto is tested first, so olistMappingFormat is not read when detection
    ''' is off. A note whose text is already in the list is not added twice.
    ''' </summary>
    Private Sub ColorSimpleNote(ByVal selectObject As Object, ByRef olistFormat As List(Of clInfoNote))
        Try
            Dim dsSimpleNote As DraftSight.Interop.dsAutomation.ISimpleNote
            dsSimpleNote = selectObject

            If blFormatAuto AndAlso olistMappingFormat.Contains(dsSimpleNote.Contents) AndAlso olistFormat.Find(Function(m1 As clInfoNote) m1.text = dsSimpleNote.Contents) Is Nothing Then
                Dim p1 As Double, p2 As Double, p3 As Double
                dsSimpleNote.GetPosition(p1, p2, p3)
                Dim oInfo As New clInfoNote(p1, p2, p3, dsSimpleNote.Contents)
                olistFormat.Add(oInfo)
            End If

            Dim SimpleNoteColor As DraftSight.Interop.dsAutomation.Color = dsSimpleNote.Color
            SimpleNoteColor.SetRGBColor(255, 255, 255)
            dsSimpleNote.Color = SimpleNoteColor
        Catch ex As Exception
        End Try
    End Sub


    Private Sub ColorAttributeDefinition(ByVal selectObject As Object)
        Try
            Dim dsAttributeDefinition As DraftSight.Interop.dsAutomation.IAttributeDefinition
            dsAttributeDefinition = selectObject
            Dim attributeDefinitionColor As DraftSight.Interop.dsAutomation.Color = dsAttributeDefinition.Color
            attributeDefinitionColor.SetRGBColor(255, 255, 255)
            dsAttributeDefinition.Color = attributeDefinitionColor
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as ColorSimpleNote, but reads the note's Text instead of Contents for both the match
    ''' and the recorded entry.
    ''' </summary>
    Private Sub ColorNote(ByVal selectObject As Object, ByRef olistFormat As List(Of clInfoNote))
        Try
            Dim dsNote As DraftSight.Interop.dsAutomation.INote
            dsNote = selectObject

            If blFormatAuto AndAlso olistMappingFormat.Contains(dsNote.Text) AndAlso olistFormat.Find(Function(m1 As clInfoNote) m1.text = dsNote.Text) Is Nothing Then
                Dim p1 As Double, p2 As Double, p3 As Double
                dsNote.GetPosition(p1, p2, p3)
                Dim oInfo As New clInfoNote(p1, p2, p3, dsNote.Text)
                olistFormat.Add(oInfo)
            End If

            Dim noteColor As DraftSight.Interop.dsAutomation.Color = dsNote.Color
            noteColor.SetRGBColor(255, 255, 255)
            dsNote.Color = noteColor
        Catch ex As Exception
        End Try
    End Sub
End Class

' Applies a watermark image or text to PDF documents for a batch of vault files and, for non-PDF
' files, can also stamp a companion PDF found through a calculated path. Work configures one
' PDFmgr from the stamp options, resolves the picture or text for each file by replacing |...|
' tokens through FieldConverter2, then calls AddStamp for each file. AddStamp stamps PDFs in
' place, or asks GetFinallyPath for the companion path. GetFinallyPath builds that path from the
' directory and name templates that Work stores in instance fields, so it gives meaningful paths
' only after Work has set them. Companion PDFs inside the vault are checked out, queued in
' AttachedToCheckIn, and may be checked in again straight away.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.clPDM
Imports System
Imports System.IO
Imports System.IO.Path
Imports System.Text.RegularExpressions
Imports System.Text.RegularExpressions.Regex

Namespace StampPDF

    Friend Class StampPDFservices

        ''' <summary>
        ''' Shared helper for logging, translated messages, vault copies and check-outs; every Catch
        ''' block also logs through it.
        ''' </summary>
        Dim myPDMStandard As myPDMStandard2013.Standard
        ''' <summary>
        ''' Vault connection used for object and path lookups, the logged-in user and the root
        ''' folder path.
        ''' </summary>
        Dim edmvault As IEdmVault5


        Dim rtcmTaskConfigMngGeneral As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

        ''' <summary>
        ''' Directory template with |...| tokens. Work sets it from PathPDF, and GetFinallyPath
        ''' resolves it for each file.
        ''' </summary>
        Private Path_Directory As String
        ''' <summary>
        ''' File-name template without extension. Work sets it from NamePDF, and GetFinallyPath
        ''' appends ".PDF".
        ''' </summary>
        Private Path_FileName

#Region "Properties"

        ''' <summary>
        ''' Comment passed to UnlockFile when AddStamp checks a companion PDF back in.
        ''' </summary>
        Public Property CheckinComment As String
        ''' <summary>
        ''' Chooses which of the two unlock flag values AddStamp passes to UnlockFile.
        ''' </summary>
        Public Property CheckInReplaceVersion As Boolean
        ''' <summary>
        ''' When True, AddStamp checks a stamped companion PDF back in, but only if it was not
        ''' already locked before this task checked it out.
        ''' </summary>
        Public Property NoActionsCkeckin As Boolean

#End Region

        ''' <summary>
        ''' Only stores the arguments. myPDMStandard is assigned first, so the Catch block can log
        ''' through it.
        ''' </summary>
        Public Sub New(_edmvault As EdmVault5, _myPDMStandard As myPDMStandard2013.Standard, _CheckinComment As String, _CheckInReplaceVersion As Boolean, _NoActionsCkeckin As Boolean)
            Try
                Me.myPDMStandard = _myPDMStandard
                Me.CheckinComment = _CheckinComment
                Me.CheckInReplaceVersion = _CheckInReplaceVersion
                Me.NoActionsCkeckin = _NoActionsCkeckin
                Me.edmvault = _edmvault
            Catch ex As Exception
                Me.myPDMStandard.myCAD_WriteInLog("Error in New")
                Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
        End Sub

        ''' <summary>
        ''' Returns False only when a fixed picture ID cannot be found or an exception escapes.
        ''' Per-file failures set _f.Status to err and add text to _f.Comment, so callers must
        ''' inspect each file. AddStamp fills AttachedToCheckIn with the companion PDFs it checked
        ''' out.
        ''' </summary>
        Public Function Work(listFile As List(Of ePDMFile), OptionStampPDF As StampPDFConfigurationManagement(Of StampPDFConfigData), ByRef AttachedToCheckIn As List(Of ePDMFile)) As Boolean
            Try

                Dim listErreur As New List(Of myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)
                Dim listRebuild As New List(Of myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)
                Dim currentVaultUserName As String = CType(edmvault, IEdmUserMgr5).GetLoggedInUser.Name

                'Create watermark object
                Dim PDFmgr_ As New PDFmgr(Me.myPDMStandard)
                ' The configured transparency is a percentage, so 30 becomes 0.3.
                PDFmgr_.WaterMarkTransparency = (OptionStampPDF.Configuration.Transparency / 100)
                PDFmgr_.WaterMarkAngleOfRotation = OptionStampPDF.Configuration.InsertImageRotate
                ' Font settings are applied only when a font is configured: pen colour, then brush
                ' colour, then font name, size and style through the three-argument overload.
                If OptionStampPDF.Configuration.FontText IsNot Nothing Then
                    PDFmgr_.SetWaterMarkTextPen(OptionStampPDF.Configuration.FontColor)
                    PDFmgr_.SetWaterMarkTextBrush(OptionStampPDF.Configuration.FontColorBrush)
                    PDFmgr_.SetWaterMarkTextBrush(OptionStampPDF.Configuration.FontText.Name, OptionStampPDF.Configuration.FontText.Size, OptionStampPDF.Configuration.FontText.Style)
                End If

                ' Center ignores the offsets. Every other named position passes InsertImageLeft
                ' and InsertImageTop as X and Y.
                Select Case OptionStampPDF.Configuration.InsertImagePosition
                    Case enmPosition.Center
                        PDFmgr_.postionType = PDFmgr.StampPostion.Center
                    Case enmPosition.OrigineSheet
                        PDFmgr_.postionType = PDFmgr.StampPostion.left
                        PDFmgr_.postionX = OptionStampPDF.Configuration.InsertImageLeft
                        PDFmgr_.postionY = OptionStampPDF.Configuration.InsertImageTop
                    Case enmPosition.RightDown
                        PDFmgr_.postionType = PDFmgr.StampPostion.Right
                        PDFmgr_.postionX = OptionStampPDF.Configuration.InsertImageLeft
                        PDFmgr_.postionY = OptionStampPDF.Configuration.InsertImageTop
                    Case enmPosition.RightUp
                        PDFmgr_.postionType = PDFmgr.StampPostion.TopRight
                        PDFmgr_.postionX = OptionStampPDF.Configuration.InsertImageLeft
                        PDFmgr_.postionY = OptionStampPDF.Configuration.InsertImageTop
                    Case enmPosition.LeftUP
                        PDFmgr_.postionType = PDFmgr.StampPostion.TopLeft
                        PDFmgr_.postionX = OptionStampPDF.Configuration.InsertImageLeft
                        PDFmgr_.postionY = OptionStampPDF.Configuration.InsertImageTop
                    ' Unknown positions fall back to a centred stamp and overwrite the rotation
                    ' and transparency set above with -40 and 0.25.
                    Case Else
                        PDFmgr_.postionType = PDFmgr.StampPostion.Center
                        PDFmgr_.WaterMarkAngleOfRotation = -40
                        PDFmgr_.WaterMarkTransparency = 0.25
                End Select

                Dim PictureFullName As String
                Dim CalculateAdressFile As Boolean = False
                If OptionStampPDF.Configuration.UsedPicture = True Then
                    ' A positive PictureFileID names one fixed picture, which is fetched once
                    ' before the loop and shared by all files.
                    If OptionStampPDF.Configuration.PictureFileID > 0 Then
                        Dim fileToStamp As EPDM.Interop.epdm.IEdmFile5

                        Try
                            fileToStamp = edmvault.GetObject(EdmObjectType.EdmObject_File, OptionStampPDF.Configuration.PictureFileID)
                        Catch ex As Exception
                            fileToStamp = Nothing
                        End Try
                        ' Returning here aborts the whole batch before any file is stamped.
                        If fileToStamp Is Nothing Then
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg002"))
                            Return False
                        End If

                        ' Forces a local copy into PictureFolderID so that the local path read
                        ' next exists on disk.
                        myPDMStandard.mcPdm.GetCopyFileFromVault(edmvault, fileToStamp, OptionStampPDF.Configuration.PictureFolderID, 0, EdmGetFlag.EdmGet_Force)
                        PictureFullName = fileToStamp.GetLocalPath(OptionStampPDF.Configuration.PictureFolderID)
                    Else
                        'Calculate name file
                        CalculateAdressFile = True
                        ' Kept as a template. Its |...| tokens are resolved for each file in the
                        ' loop, and the result is looked up in the vault.
                        PictureFullName = OptionStampPDF.Configuration.PictureCalculateName
                    End If
                Else
                    'Stamp text on the Watermark
                    PictureFullName = OptionStampPDF.Configuration.Text
                End If
                ' These fields must be set before any AddStamp call, because GetFinallyPath reads
                ' them.
                Me.Path_Directory = OptionStampPDF.Configuration.PathPDF
                Me.Path_FileName = OptionStampPDF.Configuration.NamePDF
                For Each _f As ePDMFile In listFile
                    ' Field source for this file, used for the picture name here and for the PDF
                    ' path in GetFinallyPath.
                    Dim edmFieldSource As New FieldConverter2(_f.File, _f.ParentFolder)
                    'Calculate AdressFile
                    Dim pictureFullNameFile As String = Regex.Replace(PictureFullName, "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf edmFieldSource.matchEvaluatorFunction))

                    'add Files  on watermark object
                    If OptionStampPDF.Configuration.UsedPicture AndAlso CalculateAdressFile Then
                        'retrieve the picture in the vault
                        Dim WatermarkPicture As EPDM.Interop.epdm.IEdmFile5
                        Dim wFoderId As EPDM.Interop.epdm.IEdmFolder10 = Nothing
                        Try
                            ' GetFileFromPath fills wFoderId, whose ID is then used for the local
                            ' copy.
                            WatermarkPicture = edmvault.GetFileFromPath(pictureFullNameFile, wFoderId)
                        Catch ex As Exception
                            WatermarkPicture = Nothing
                        End Try

                        ' A missing calculated picture fails only this file, and the loop goes on
                        ' with the next one.
                        If WatermarkPicture Is Nothing Then
                            _f.Comment &= myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg002") & " -> " & pictureFullNameFile)
                            _f.Status = StatusTaskPropertiesFiles.err
                            Continue For
                        End If

                        '3.1 Get local file
                        myPDMStandard.mcPdm.GetCopyFileFromVault(edmvault, WatermarkPicture, wFoderId.ID, 0, EdmGetFlag.EdmGet_Force)
                    End If

                    'Stamp file in watermark object
                    Dim huge As String = ""
                    ' huge collects AddStamp's messages for this file. They are appended to the
                    ' file comment whether stamping succeeded or not.
                    If AddStamp(_f, PDFmgr_, pictureFullNameFile,
                                OptionStampPDF.Configuration.FindPDF, huge, AttachedToCheckIn, edmFieldSource) = False Then
                        _f.Status = StatusTaskPropertiesFiles.err
                    End If
                    _f.Comment &= huge

                Next

                Return True
            Catch ex As Exception
                ' This path has no Return, so the function yields the Boolean default, False.
                Me.myPDMStandard.myCAD_WriteInLog("Error in Work StampPDF")
                Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
        End Function

        ''' <summary>
        ''' Stamps one file and reports through comment, using &lt;BR&gt; line breaks, and through
        ''' the return value. A .pdf file, matched case-insensitively, is stamped at its own path.
        ''' For other files with searchPDF set, GetFinallyPath gives the companion path: inside the
        ''' vault that PDF is found, checked out, queued once, stamped and optionally checked in;
        ''' outside the vault it is stamped directly on disk. With searchPDF off, a non-PDF file is
        ''' skipped and counts as success.
        ''' </summary>
        Public Function AddStamp(file As ePDMFile, PDFmgr As PDFmgr, WaterMark As String, searchPDF As Boolean, ByRef comment As String, ByRef AttachedToCheckIn As List(Of ePDMFile), ByVal fc2RefFile As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2) As Boolean
            Try
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg003", file.File.Name))
                comment &= "<BR>"
                comment &= myPDMStandard.mcmyCAD.Traduction2("upStamp.msg003", file.File.Name) & "<BR>"

                'Search to PDF
                'if file pdf -> stamp
                If GetExtension(file.File.Name).ToLower = ".pdf" Then
                    ' PDFmgr appends its own messages to comment while stamping.
                    If PDFmgr.AddWaterMarkByPosition(file.FullPath, WaterMark, comment) Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    If searchPDF Then

                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg008", file.File.Name))
                        comment &= myPDMStandard.mcmyCAD.Traduction2("upStamp.msg008", file.File.Name) & "<BR>"
                        'Calculate PDF name and PDF path
                        Dim pdfFullPath As String = GetFinallyPath(fc2RefFile)
                        'Search the file on the vault
                        Dim pdfFile As EPDM.Interop.epdm.IEdmFile5
                        Dim pdffolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                        ' A path that contains the vault root path, compared without case, goes
                        ' through vault lookup and check-out. Any other path is stamped straight
                        ' on disk in the Else branch.
                        If pdfFullPath.ToLower.Contains(edmvault.RootFolderPath.ToLower) Then
                            pdfFile = edmvault.GetFileFromPath(pdfFullPath, pdffolder)
                            ' A vault path with no matching file fails this source file, not the
                            ' batch.
                            If pdfFile Is Nothing Then
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg011", pdfFullPath))
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg012"))
                                comment &= myPDMStandard.mcmyCAD.Traduction2("upStamp.msg011", pdfFullPath) & "<BR>"
                                Return False
                            Else
                                ' The vault is used as its user manager to get the logged-in
                                ' user's ID for check-out.
                                Dim currentVaultUser As EPDM.Interop.epdm.IEdmUserMgr5 = edmvault
                                Dim CheckOutError As String = ""
                                Dim pdfFileToCheckin As New ePDMFile(edmvault, pdfFile, pdffolder)
                                ' True here means the PDF was already locked before this
                                ' check-out. Only PDFs that were not locked beforehand are checked
                                ' in again below.
                                Dim PDFNotIsLockedBefore As Boolean = pdfFileToCheckin.File.IsLocked

                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg010") & " -> " & pdfFullPath)
                                comment &= myPDMStandard.mcmyCAD.Traduction2("upStamp.msg010") & " -> " & pdfFullPath & "<BR>"
                                ' If check-out fails, the PDF is neither stamped nor queued, and
                                ' CheckOutError is added to the comment.
                                If myPDMStandard.mcPdm.CheckOutFile(pdfFileToCheckin, currentVaultUser.GetLoggedInUser.ID, CheckOutError, False) = False Then
                                    comment &= CheckOutError
                                    Return False
                                End If
                                ' Queues the PDF at most once, matched by file ID, even when
                                ' several source files resolve to the same PDF.
                                If AttachedToCheckIn.Exists(Function(m As ePDMFile) m.File.ID = pdfFileToCheckin.File.ID) = False Then
                                    AttachedToCheckIn.Add(pdfFileToCheckin)
                                End If

                                If PDFmgr.AddWaterMarkByPosition(pdfFullPath, WaterMark, comment) Then
                                    ' Checks in straight away only when NoActionsCkeckin is set
                                    ' and the PDF was not locked before. Otherwise it stays
                                    ' checked out in AttachedToCheckIn.
                                    If NoActionsCkeckin AndAlso PDFNotIsLockedBefore = False Then
                                        Try
                                            ' CheckInReplaceVersion selects flag value 108,
                                            ' otherwise 44, and CheckinComment is passed as the
                                            ' comment.
                                            If CheckInReplaceVersion = True Then
                                                pdfFileToCheckin.File.UnlockFile(0, CheckinComment, 108)
                                            Else
                                                pdfFileToCheckin.File.UnlockFile(0, CheckinComment, 44)
                                            End If
                                            comment &= myPDMStandard.mcmyCAD.Traduction2("Message15-1")
                                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Message15-1") & pdfFileToCheckin.File.Name)
                                        Catch ex As Exception
                                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Message15-1") & pdfFileToCheckin.File.Name)
                                            comment &= ex.Message
                                            Return False
                                        End Try
                                    End If
                                    Dim PDFelemnt As New List(Of ePDMFile)
                                    PDFelemnt.Add(pdfFileToCheckin)

                                    Return True
                                Else
                                    ' Marks the companion PDF as failed; it is already queued in
                                    ' AttachedToCheckIn.
                                    pdfFileToCheckin.Status = StatusTaskPropertiesFiles.err
                                    Return False
                                End If


                            End If
                        Else
                            If PDFmgr.AddWaterMarkByPosition(pdfFullPath, WaterMark, comment) Then
                                Return True
                            Else
                                Return False
                            End If

                        End If

                    Else
                        ' With searchPDF off, nothing is stamped and the file counts as done.
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg003", file.File.Name))
                        comment &= myPDMStandard.mcmyCAD.Traduction2("upStamp.msg003", file.File.Name) & "<BR>"
                        Return True
                    End If
                End If
            Catch ex As Exception
                ' Any exception, including one from a vault lookup, fails only this file and adds
                ' its message to comment.
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("upStamp.msg007") & " -> " & ex.Message)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                comment &= myPDMStandard.mcmyCAD.Traduction2("upStamp.msg007") & " -> " & ex.Message & "<BR>"
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds the companion PDF path for one file by resolving the |...| tokens in the
        ''' Path_Directory and Path_FileName templates with that file's fields. Prohibited
        ''' characters become "-" and are logged, empty folder segments are dropped, and ".PDF" is
        ''' appended. Any exception is logged and yields an empty string.
        ''' </summary>
        Public Function GetFinallyPath(ByVal edmFieldSource As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2) As String
            Try
                ' The locals shadow the fields, so the templates stay unresolved for the next
                ' file.
                Dim Path_Directory As String = Regex.Replace(Me.Path_Directory, "[|]{1}([^|]*)[|]{1}", New MatchEvaluator(AddressOf edmFieldSource.matchEvaluatorFunction))
                Dim Path_FileName As String = Regex.Replace(Me.Path_FileName, "[|]{1}([^|]*)[|]{1}", New MatchEvaluator(AddressOf edmFieldSource.matchEvaluatorFunction))


                ' Turns the resolved directory into an absolute path. A relative template resolves
                ' against the current directory.
                Path_Directory = Path.GetFullPath(Path_Directory)
                ' Separators and colon are kept in the directory because they separate the drive
                ' and folders. The file name below also loses them. Each removed character becomes
                ' "-".
                If Path_Directory <> myPDMStandard.mcIO.RemoveProhibitedCharacters(Path_Directory, "-"c, "*?""""<>|") Then
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg053") & Path_Directory)
                    Path_Directory = myPDMStandard.mcIO.RemoveProhibitedCharacters(Path_Directory, "-"c, "*?""""<>|")
                End If

                ' The file name also loses \, / and :, so "A/B" becomes "A-B" and cannot create
                ' subfolders.
                If Path_FileName <> myPDMStandard.mcIO.RemoveProhibitedCharacters(Path_FileName, "-"c, "\/:*?""""<>|") Then
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg054") & " " & Path_FileName)
                    Path_FileName = myPDMStandard.mcIO.RemoveProhibitedCharacters(Path_FileName, "-"c, "\/:*?""""<>|")
                End If

                Dim Path_Sec As String = ""
                ' Rebuilds the directory from its non-blank segments joined with \. For example,
                ' "C:\Vault\Docs\" splits into "C:", "Vault", "Docs", "" and becomes
                ' "C:\Vault\Docs", which drops the trailing separator and turns / into \.
                For Each sec As String In Path_Directory.Split("\"c, "/"c)
                    If sec.Trim <> "" Then
                        If Path_Sec = "" Then
                            Path_Sec = sec
                        Else
                            Path_Sec = Path_Sec & "\" & sec
                        End If
                    End If
                Next
                ' Splitting a UNC or rooted path yields empty leading segments that the loop drops.
                ' The "\\" or "/" prefix is added back, e.g. "\\srv\share" -> "srv\share" -> "\\srv\share".
                If Path_Directory.StartsWith("\\") Then
                    Path_Directory = "\\" & Path_Sec
                ElseIf Path_Directory.StartsWith("/") Then
                    Path_Directory = "/" & Path_Sec
                Else
                    Path_Directory = Path_Sec
                End If

                ' For example, "C:\Vault\Docs" and "A-B" give "C:\Vault\Docs\A-B.PDF". The
                ' extension is added even when the name already ends in .pdf.
                Return Path.GetFullPath(IO.Path.Combine(Path_Directory, Path_FileName)) & ".PDF"

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg056") & ex.Message)
                Return ""
            End Try
        End Function

    End Class
End Namespace

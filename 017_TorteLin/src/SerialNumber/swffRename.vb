' Renames the files of a PDM vault selection through a SerialService, then reports the results.
' RenameFiles gathers the items into FileAndParent pairs, either by walking the selected folders
' or by taking the selected files. It can then add referenced children and their parent drawings,
' and it orders drawings after all other files. Each document is passed to RenameFilePDM along
' with the three report groups, which ShowReport later counts. The form's Shown event starts the
' work and closes the form when it ends, so the window exists only for progress display and
' dragging.
Imports System.IO
Imports myPDMStandard2013.myPDMReport
Imports myPDMStandard2013
Imports EPDM.Interop.epdm
Imports System.Runtime.InteropServices
Namespace SerialNumber
Friend Class swffRename
    Private clSerialNumber As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber
    ''' <summary>
    ''' Holds the EdmCmdData entries of the command; RenameFiles reads mlObjectID1 to tell a folder
    ''' entry from a file entry.
    ''' </summary>
    Private vPpoData As Array
    Private edmVault As IEdmVault9
    Private myPDMStandard As myPDMStandard2013.Standard

    Private blRenameChild As Boolean

    Private myPDMReport As MyReport

    Private myReportOk As MyReportGroup
    Private myReportError As MyReportGroup
    Private myReporFilter As MyReportGroup
    Private dtStartDate As Date

    ''' <summary>
    ''' Offset of the cursor inside the form at mouse-down, used to drag the form.
    ''' </summary>
    Dim inPosX, inPosY As Integer

    ''' <summary>
    ''' Counts every item looped over in RenameFiles, including non-document file types that are not
    ''' renamed, and is shown in the summary report.
    ''' </summary>
    Public iTotalFile As Integer

    Private rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

    Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Public Sub New(ByVal _clSerialNumber As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber, ByVal _vPpoData As Array, ByVal _edmVault As IEdmVault9, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal _blRenameChild As Boolean)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        clSerialNumber = _clSerialNumber
        vPpoData = _vPpoData
        edmVault = _edmVault


        myPDMStandard = _myPDMStandard

        blRenameChild = _blRenameChild
        rcmConfigManagement = _rcmConfigManagement


    End Sub

    ''' <summary>
    ''' With Reference Nothing, builds the reference tree of ofileFolder's file in its parent folder
    ''' and recurses into it once. Otherwise it walks the direct children, adding each child with
    ''' both a file and a folder. It descends only into children not already in RefFiles, so a
    ''' subassembly used several times, or a reference loop, is walked once.
    ''' </summary>
    Private Sub GetReferencedFiles(ByVal Reference As IEdmReference9, ByVal ofileFolder As FileAndParent, ByVal Level As Integer, ByVal ProjectName As String, ByRef RefFiles As List(Of FileAndParent))
        Try
            If Reference Is Nothing Then
                Reference = ofileFolder.EpdmFile.GetReferenceTree(ofileFolder.ParentFolder.ID, 0)
                GetReferencedFiles(Reference, Nothing, Level + 1, ProjectName, RefFiles)
            Else
                Dim i As IEdmPos5 = Reference.GetFirstChildPosition3(ProjectName, True, True, 1, "", 0)
                While Not i.IsNull
                    Dim child As IEdmReference9 = Reference.GetNextChild(i)
                    ' The match is on file ID plus folder ID, the same pair FileAndParent.Equals
                    ' compares.
                    If Not child.Folder Is Nothing AndAlso Not child.File Is Nothing AndAlso RefFiles.Find(Function(m1 As FileAndParent) m1.EpdmFile.ID = child.FileID AndAlso m1.ParentFolder.ID = child.FolderID) Is Nothing Then
                        RefFiles.Add(New FileAndParent(child.File, child.Folder))
                        GetReferencedFiles(child, Nothing, Level + 1, ProjectName, RefFiles)
                    End If
                End While
            End If
        Catch ex As COMException
            ' Formats the HRESULT as unsigned hex, so an ErrorCode of -1 shows as FFFFFFFF; this
            ' branch does not write to the log.
            MessageBox.Show("HRESULT = 0x" & ex.ErrorCode.ToString("X") & vbCrLf & ex.Message)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            myPDMStandard.myCAD_WriteInLog("error in GetReferencedFiles", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Collects the where-used parents of a file that are drawings, by checking the extension of
    ''' each parent's found path without regard to case. On any error it logs and returns an empty
    ''' list, so the caller's AddRange keeps going.
    ''' </summary>
    Public Function GetDrawDocument(ByVal Vault As EdmVault5, ByVal file As FileAndParent) As List(Of FileAndParent)
        Dim fileFolder As New List(Of FileAndParent)
        Dim reference As IEdmReference5
        Try
            reference = file.EpdmFile.GetReferenceTree(file.ParentFolder.ID, 0)
            Dim pos As IEdmPos5 = reference.GetFirstParentPosition(0, False)
            While Not pos.IsNull
                Dim parent As IEdmReference5 = reference.GetNextParent(pos)
                If System.IO.Path.GetExtension(parent.FoundPath).ToLower = ".slddrw" Then
                    fileFolder.Add(New FileAndParent(parent.File, parent.Folder))

                End If
            End While


            Return fileFolder
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetDrawDocument : " & ex.StackTrace)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return New List(Of FileAndParent)
        End Try

    End Function
    ''' <summary>
    ''' Shows nothing unless at least one item landed in the error group; then, on a Yes answer,
    ''' appends a summary group and builds and opens the report.
    ''' </summary>
    Private Sub ShowReport()

        If myReportError.GetItems.Count = 0 Then
            Exit Sub

        End If
        Dim timeDuring As TimeSpan = Date.Now - dtStartDate
        Dim grp As MyReportGeneral = myPDMReport.AddGroupGeneral()

        If myPDMStandard.mcControl.ShowMessage(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg028") + vbNewLine + myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg029"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, Me, "SerialNumber") = DialogResult.Yes Then


            Try
                Dim nameFile As String = ""
                ' Elapsed time as hh:mm:ss from the TimeSpan parts; 1 h 5 min 7 s gives 01:05:07.
                grp.addItem(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg024"), timeDuring.Hours.ToString("d2") & ":" & timeDuring.Minutes.ToString("d2") & ":" & timeDuring.Seconds.ToString("d2"))
                grp.addItem(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg025"), iTotalFile)
                grp.addItem(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg026"), myReportOk.GetItems.Count)
                grp.addItem(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg027"), myReportError.GetItems.Count)
                grp.addItem(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg027-1"), myReporFilter.GetItems.Count)


                myPDMReport.CreateReport(nameFile)
                myPDMStandard.mcStandard.ShellFile(nameFile)
                ' Cleared after use; RenameFiles creates a new report on each run.
                myPDMReport = Nothing
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("error in ShowReport")
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                MessageBox.Show(ex.Message)

            End Try

        End If


    End Sub

    ''' <summary>
    ''' Appends every file of CurFolder paired with that folder, then, when blRecurcive is set, does
    ''' the same for each subfolder depth-first. The list is passed ByRef and filled in place, so
    ''' files added before an exception stay in it.
    ''' </summary>
    Private Sub GetAllFilesInFolder(ByVal CurFolder As IEdmFolder5, ByVal blRecurcive As Boolean, ByRef oListFileToRename As List(Of FileAndParent))
        Try

            Dim filePos As IEdmPos5
            Dim file As IEdmFile5
            Dim folder As IEdmFolder5


            filePos = CurFolder.GetFirstFilePosition

            While Not filePos.IsNull

                file = CurFolder.GetNextFile(filePos)
                oListFileToRename.Add(New FileAndParent(file, CurFolder))


            End While

            If blRecurcive Then
                Dim iFolderPos As IEdmPos5
                iFolderPos = CurFolder.GetFirstSubFolderPosition

                While Not iFolderPos.IsNull
                    folder = CurFolder.GetNextSubFolder(iFolderPos)
                    GetAllFilesInFolder(folder, True, oListFileToRename)

                End While

            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("error in CountFilesInFolder")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the progress range 0..iFiles; RenameFiles clamps its values to this Maximum.
    ''' </summary>
    Private Sub DisplayBegin(ByVal iFiles As Integer)

        swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg011")


        swfprogress.Minimum = 0
        swfprogress.Maximum = iFiles
        swfprogress.Value = 0
        swfprogress.Visible = True

        Me.Refresh()

    End Sub
    Private Sub DisplayEnd()

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Runs the whole rename synchronously when the form first appears, after a Yes/No confirmation
    ''' if blConfirm is set. The form closes afterwards whatever the answer or outcome.
    ''' </summary>
    Private Sub swffRename_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try


            swflNameSerial.Text = "SerialNumber"

            If clSerialNumber.blConfirm = True Then
                If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg009"), "SerialNumber", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    RenameFiles(blRenameChild)

                End If
            Else
                RenameFiles(blRenameChild)
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("error in swffRename_Shown")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

        Me.Close()
    End Sub

    Private Sub swfpbFormTool3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfpbFormTool3.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Stores where inside the form the left button went down, so the drag keeps that point under
    ''' the cursor.
    ''' </summary>
    Private Sub swffMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Cursor = Cursors.Hand
            inPosX = e.X
            inPosY = e.Y
        End If
    End Sub

    Private Sub swffMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Example: grabbed at 30,10 in the form with the cursor at screen 500,300, the form
            ' moves to 470,290.
            Me.Left = MousePosition.X - inPosX
            Me.Top = MousePosition.Y - inPosY
        End If
    End Sub

    Private Sub swffMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Me.Cursor = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Pairs a vault file with the folder it was found in, because the same file can be reached
    ''' through several folders.
    ''' </summary>
    Friend Class FileAndParent
        Implements IEquatable(Of FileAndParent)

        Private epdmDmFile As EPDM.Interop.epdm.IEdmFile5
        Private epdmDmParentFolder As EPDM.Interop.epdm.IEdmFolder5

        Sub New()

        End Sub
        Sub New(ByVal vepdmDmFile As EPDM.Interop.epdm.IEdmFile5, ByVal vepdmDmParentFolder As EPDM.Interop.epdm.IEdmFolder5)
            epdmDmFile = vepdmDmFile
            epdmDmParentFolder = vepdmDmParentFolder
        End Sub

        ReadOnly Property EpdmFile As EPDM.Interop.epdm.IEdmFile5
            Get
                Return epdmDmFile
            End Get

        End Property

        ReadOnly Property ParentFolder As EPDM.Interop.epdm.IEdmFolder5
            Get
                Return epdmDmParentFolder
            End Get

        End Property

        Public Overloads Function Equals(ByVal other As FileAndParent) As Boolean Implements IEquatable(Of FileAndParent).Equals
            If other Is Nothing Then Return False
            If Object.ReferenceEquals(Me, other) Then Return True

            ' Two pairs are equal when both the file ID and the folder ID match; Union relies on
            ' this and GetHashCode to drop duplicates.
            Return epdmDmFile.ID.Equals(other.EpdmFile.ID) AndAlso epdmDmParentFolder.ID.Equals(other.epdmDmParentFolder.ID)
        End Function
        Public Overrides Function GetHashCode() As Integer
            ' Combines both IDs so equal pairs hash alike; file 5 in folder 3 gives 5 Xor 3 = 6.
            Return Me.epdmDmFile.ID Xor Me.epdmDmParentFolder.ID
        End Function
    End Class


    ''' <summary>
    ''' Builds the report groups, opens the SQL connection and expands the selection into files. It
    ''' optionally adds children and drawings, orders the list, then calls RenameFilePDM for each
    ''' document while updating the progress display.
    ''' </summary>
    Private Sub RenameFiles(ByVal blChildFiles As Boolean)
        Dim cnConnexion As OleDb.OleDbConnection = Nothing
        Try
            myPDMReport = Nothing
            myPDMReport = New MyReport("VELNONOR2014", myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg017", clSerialNumber.Name))
            myReportOk = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg018"))
            myReportError = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg019"))
            myReporFilter = myPDMReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg019-1"))
            iTotalFile = 0
            dtStartDate = Date.Now
            Dim iOK As Integer = 0
            Dim iNOK As Integer = 0


            ' The configured recursion flag decides whether selected folders are walked into their
            ' subfolders.
            Dim ie9FileFormat As Boolean = clSerialNumber.blRecurcive

            Dim myVELNONOR As New SerialService With {._myPDMStandard = myPDMStandard, ._riedmGlobalVault = edmVault, ._rcmConfigManagement = rcmConfigManagement}
            Dim objFinalList As New List(Of FileAndParent)

            cnConnexion = myVELNONOR.GetSQLConnection()

            ' A forced update needs the database, so without a connection the run stops before any
            ' file is touched.
            If clSerialNumber.blForceUpdate AndAlso cnConnexion Is Nothing Then

                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066-2"))
                Exit Sub

            End If
            For Each cmdData As EdmCmdData In vPpoData

                ' A zero mlObjectID1 marks a folder entry identified by mlObjectID2; otherwise
                ' mlObjectID1 is the file and mlObjectID3 its folder.
                If cmdData.mlObjectID1 = 0 Then
                    'dossier
                    Dim rFolderEpDM As IEdmFolder5 = edmVault.GetObject(EdmObjectType.EdmObject_Folder, cmdData.mlObjectID2)

                    GetAllFilesInFolder(rFolderEpDM, ie9FileFormat, objFinalList)
                Else
                    'fichier
                    objFinalList.Add(New FileAndParent(edmVault.GetObject(EdmObjectType.EdmObject_File, cmdData.mlObjectID1), edmVault.GetObject(EdmObjectType.EdmObject_Folder, cmdData.mlObjectID3)))

                End If
            Next

            Dim listGlobal As List(Of FileAndParent)
            If blChildFiles Then


                swflComment.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg068")
                swflInfoFile.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg068")
                Me.Refresh()
                Dim listChildFile As New List(Of FileAndParent)
                For Each fileinser As FileAndParent In objFinalList
                    swflInfoFile.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg068") & fileinser.EpdmFile.Name
                    swflInfoFile.Refresh()
                    ' The parent folder name is passed as the project name for the reference walk.
                    GetReferencedFiles(Nothing, fileinser, 0, fileinser.ParentFolder.Name, listChildFile)
                Next

                ' Union removes children that were also selected directly, using FileAndParent
                ' equality.
                listGlobal = objFinalList.Union(listChildFile).ToList

                Dim listDrw As New List(Of FileAndParent)
                For Each fileinser As FileAndParent In listGlobal
                    swflInfoFile.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg069") & fileinser.EpdmFile.Name
                    swflInfoFile.Refresh()
                    listDrw.AddRange(GetDrawDocument(edmVault, fileinser))
                Next

                ' A drawing that references several gathered files, or is gathered itself, is kept
                ' once.
                listGlobal = listGlobal.Union(listDrw).ToList()
            Else
                ' Here listGlobal and objFinalList are the same list object.
                listGlobal = objFinalList
            End If

            ' Both partitions are new lists built before objFinalList is cleared. This matters
            ' when listGlobal is objFinalList itself, since clearing would otherwise lose the
            ' files.
            Dim listDrwInGlobal As List(Of FileAndParent) = listGlobal.FindAll(Function(m1 As FileAndParent) System.IO.Path.GetExtension(m1.EpdmFile.Name.ToLower()) = ".slddrw")
            Dim listOtherFile As List(Of FileAndParent) = listGlobal.FindAll(Function(m1 As FileAndParent) System.IO.Path.GetExtension(m1.EpdmFile.Name.ToLower()) <> ".slddrw")

            ' Refills the list with all non-drawings first and drawings last, each keeping its
            ' earlier order, so every drawing is handled after the models in the batch.
            objFinalList.Clear()
            objFinalList.AddRange(listOtherFile)
            objFinalList.AddRange(listDrwInGlobal)

            Dim iNbFile As Integer = objFinalList.Count
            ' With no files, this warns and goes on: the loop does nothing and ShowReport returns
            ' early because the error group is empty.
            If objFinalList.Count = 0 Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg069"), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            DisplayBegin(iNbFile)
            For Each infoEpdm As FileAndParent In objFinalList


                ' Lets the form repaint and handle input between files, since the loop runs on the
                ' UI thread.
                Application.DoEvents()
                ' Clamps the progress value so it never exceeds Maximum.
                If iOK + 1 <= swfprogress.Maximum Then
                    swfprogress.Value = iOK + 1
                Else
                    swfprogress.Value = swfprogress.Maximum
                End If

                swfprogress.Refresh()
                swflInfoFile.Text = iOK + 1 & " / " & iNbFile & " " & myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg014", infoEpdm.EpdmFile.Name)
                swflInfoFile.Refresh()

                ' Only document-type items are renamed; other types are still counted and advance
                ' the progress.
                If infoEpdm.EpdmFile.FileType = EdmFileType.EdmFileType_Document Then
                    myVELNONOR.RenameFilePDM(infoEpdm.EpdmFile, infoEpdm.ParentFolder, clSerialNumber, cnConnexion, myReportError, myReportOk, myReporFilter)

                End If
                iTotalFile += 1
                iOK = iOK + 1
            Next

            DisplayEnd()

            If cnConnexion IsNot Nothing Then
                ' Closed here before the report is shown, and again in Finally for the error path;
                ' closing an already closed OleDbConnection is allowed.
                cnConnexion.Close()
            End If
            ShowReport()

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("error in RenameFiles")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message)
        Finally
            If cnConnexion IsNot Nothing Then
                cnConnexion.Close()
            End If
        End Try

    End Sub


End Class
End Namespace

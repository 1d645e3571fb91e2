' Provides the navigation, copy and context-menu behaviour of the main viewer form, plus a small
' info popup for components picked in the eDrawings view. The swfcbAddress text is the current
' file. Previous and Next ask GetNextFile for a neighbour in the same folder, push the result into
' the combo with clFunction.AddFileToList, then call swfcbAdress_SelectedIndexChanged directly so
' the view reloads. GetNextFile reads the folder from disk when _riemVault is Nothing and through
' the vault otherwise. swfpbPrevious.Tag holds a one-shot return path, and oFormInfo is the single
' reusable popup that On_SelectComponent builds, moves and disposes.
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports EModelView
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMSWManager

Partial Public Class swffMain
    Inherits System.Windows.Forms.Form

#Region "Localisation"

    ''' <summary>
    ''' The general TraductionsForm pass translates the form and its tooltips first. The
    ''' context-menu item and each eDrawings toolbar button are then looked up one by one with keys
    ''' of the form "form.container.control.Text".
    ''' </summary>
    Private Sub TraductionsThisForm()
        Call myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, swfToolTip)

        ' Seulement dans le cas où l'on veut stocker le nom
        swfbPathReferences.Text = "..."

        Me.miPropertiesCopy.Text = myPDMStandard.mcmyCAD.Traduction("swffMain.swfcmMenuProperties.miPropertiesCopy.Text", "", "", "", "", "") 'Copy 

        Me.tsbEdrawingOrientationHome.Text = myPDMStandard.mcmyCAD.Traduction("swffMain.swftsEdrawingToolbar.tsbEdrawingOrientationHome.Text", "", "", "", "", "") 'Original
        Me.tsbEdrawingToolsMeasure.Text = myPDMStandard.mcmyCAD.Traduction("swffMain.swftsEdrawingToolbar.tsbEdrawingToolsMeasure.Text", "", "", "", "", "") 'Measuring
        Me.tsbEdrawingToolsMoveComponent.Text = myPDMStandard.mcmyCAD.Traduction("swffMain.swftsEdrawingToolbar.tsbEdrawingToolsMoveComponent.Text", "", "", "", "", "") 'Moving
        Me.tsbEdrawingToolsExplode.Text = myPDMStandard.mcmyCAD.Traduction("swffMain.swftsEdrawingToolbar.tsbEdrawingToolsExplode.Text", "", "", "", "", "") 'Explosion
        Me.tsbEdrawingSaveAs.Text = myPDMStandard.mcmyCAD.Traduction("swffMain.swftsEdrawingToolbar.tsbEdrawingSaveAs.Text", "", "", "", "", "") 'Save As

    End Sub

#End Region

    ''' <summary>
    ''' Called from the context menu and also directly from the Ctrl+C handler, which passes the
    ''' list view itself as sender. Each selected row becomes tab-separated text ending in CRLF. A
    ''' row whose SubItems.Count is 4 (the item text plus three columns), such as A,B,C,D, gives
    ''' "A&lt;TAB&gt;B&lt;TAB&gt;C&lt;TAB&gt;D&lt;CRLF&gt;". Any other row copies only its first two
    ''' columns. A row with fewer than two subitems throws at SubItems(1), and the Catch logs it.
    ''' </summary>
    Private Sub miPropertiesCopy_Click(sender As System.Object, e As System.EventArgs) Handles miPropertiesCopy.Click
        Dim lrListView As ListView, oItem As ListViewItem, stCopy As String
        Dim myStream As System.IO.StreamWriter
        Try
            If TypeOf sender Is ListView Then
                lrListView = CType(sender, ListView)
            Else
                ' Walks from the clicked menu item to its ContextMenuStrip, then to SourceControl,
                ' which is the list view the menu was opened on.
                lrListView = CType(CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl, ListView)
            End If
            If lrListView.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            stCopy = ""
            For Each oItem In lrListView.SelectedItems

                If oItem.SubItems.Count = 4 Then

                    stCopy = stCopy & oItem.Text & vbTab _
                    & oItem.SubItems(1).Text & vbTab _
                    & oItem.SubItems(2).Text & vbTab _
                    & oItem.SubItems(3).Text & vbCrLf

                Else

                    stCopy = stCopy & oItem.Text & vbTab _
& oItem.SubItems(1).Text & vbCrLf

                End If

            Next
            ' An empty selection leaves the method earlier, so the clipboard is untouched in that
            ' case.
            Clipboard.SetDataObject(stCopy)
        Catch ex As Exception
            swftTitle.mcShowLog = True
            ' myStream is never assigned in this method, so the log calls receive Nothing for it.
            myPDMStandard.myCAD_WriteInLog("Error in miPropertiesCopy_Click", False, myStream)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, myStream)
        End Try
    End Sub
    ''' <summary>
    ''' Ctrl+C goes through the shared copy routine, passing the list view as sender and Nothing for
    ''' the event args. Ctrl+A selects every row. Other keys are ignored.
    ''' </summary>
    Private Sub swflvProperties_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles swflvProperties.KeyDown

        Dim oItem As ListViewItem

        Select Case (e.KeyCode)

            Case Keys.C

                If e.Control Then

                    Call miPropertiesCopy_Click(swflvProperties, Nothing)

                End If
            Case Keys.A

                If e.Control Then

                    For Each oItem In swflvProperties.Items

                        oItem.Selected = True

                    Next

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Opens the file dialog in the folder of the current address when that folder exists. For
    ''' example, "C:\Parts\a.sldprt" starts the dialog in "C:\Parts". The dialog's FileName is
    ''' passed on whatever the dialog result was.
    ''' </summary>
    Private Sub swfpbOpen_Click(sender As System.Object, e As System.EventArgs) Handles swfpbOpen.Click

        Dim stFilePath As String, stPath As String

        Try

            stPath = swfcbAddress.Text

            ' The folder step is taken only when the text contains at least one backslash, so a
            ' bare file name keeps the text as typed.
            If InStr(stPath, "\", CompareMethod.Text) > 0 Then
                stPath = Directory.GetParent(stPath).FullName
            End If

            If Directory.Exists(stPath) Then

                swfofdFile.InitialDirectory = stPath

            End If

            ' The filter string comes from translation key msg39, and the first filter entry is
            ' preselected.
            swfofdFile.Filter = myPDMStandard.mcmyCAD.Traduction("msg39", "", "", "", "", "") 'All files...
            swfofdFile.FilterIndex = 1
            swfofdFile.Multiselect = False
            swfofdFile.CheckFileExists = True
            swfofdFile.ShowDialog()
            stFilePath = swfofdFile.FileName

            clFunction.AddFileToList(swfcbAddress, stFilePath)

            ' Clears the position counter that VisualUpDown writes, since the new file was not
            ' reached by stepping.
            swflInfos.Text = ""

        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfpbOpen_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Steps one file back. If swftsmOpen_Click stored a return path in the Tag and that file still
    ''' exists, the Tag is used once and then cleared. Otherwise GetNextFile is asked for the
    ''' previous file in the folder.
    ''' </summary>
    Private Sub swfpbPrevious_Click(sender As System.Object, e As System.EventArgs) Handles swfpbPrevious.Click
        Dim stFilePath As String
        Dim nItem As Integer
        Dim nCount As Integer

        Try
            'IF the path has been store then exist

            If swfpbPrevious.Tag IsNot Nothing AndAlso File.Exists(swfpbPrevious.Tag) Then

                stFilePath = swfpbPrevious.Tag

                swfpbPrevious.Tag = Nothing

            Else

                'Else we get a path of the current list and back to -1

                stFilePath = GetNextFile(swfcbAddress.Text, -1, nItem, nCount)

            End If

            ' The selection-changed handler is called directly with Nothing arguments so the
            ' chosen file is loaded even if the combo index did not change.
            clFunction.AddFileToList(swfcbAddress, stFilePath)
            swfcbAdress_SelectedIndexChanged(Nothing, Nothing)

        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfpbPrevious_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Steps one file forward. This handler has no Try block of its own; GetNextFile catches its
    ''' own errors and then returns Nothing.
    ''' </summary>
    Private Sub swfpbNext_Click(sender As System.Object, e As System.EventArgs) Handles swfpbNext.Click

        Dim stFilePath As String
        Dim nItem As Integer
        Dim nCount As Integer
        stFilePath = GetNextFile(swfcbAddress.Text, 1, nItem, nCount)

        clFunction.AddFileToList(swfcbAddress, stFilePath)

        swfcbAdress_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Builds the ordered list of files in stPathName's folder that clFunction.isValideFile
    ''' accepts, finds stPathName in it, moves by inDelta and clamps the result to the list. For
    ''' example, with 5 files and the current one at index 2, a delta of +1 returns index 3 and the
    ''' label shows "4/5". The method returns "" for an empty path, a missing folder or a folder the
    ''' vault cannot resolve. It returns Nothing after a logged exception, for instance when the
    ''' list is empty.
    ''' </summary>
    Public Function GetNextFile(ByVal stPathName As String, ByVal inDelta As Integer, ByRef inItem As Integer, ByRef inCount As Integer) As String
        Dim stPath As String
        Dim stList As New List(Of String), stPathNextFile As String

        Try

            ' Param check...
            If stPathName = "" Then
                Return ""
            End If

            stPath = IO.Path.GetDirectoryName(stPathName)
            stPathNextFile = ""

            'Si le dossier n'existe plus on retourne ""
            If Not Directory.Exists(stPath) Then
                Return ""

            End If
            'S'il n'y pas de vault
            If _riemVault Is Nothing Then

                'balade dans le fichier et prendre que les extensions choisies
                For Each stLine As String In Directory.GetFiles(stPath)

                    If clFunction.isValideFile(stLine) Then

                        stList.Add(stLine)

                    End If

                Next

                'Ou dans le cas contraire

            Else
                'récupérer le dossier
                Dim folder5 As IEdmFolder5 = _riemVault.GetFolderFromPath(stPath)

                'si le dossier n'existe pas retourné ""
                If folder5 Is Nothing Then
                    Return ""
                End If
                Dim pos As IEdmPos5

                pos = folder5.GetFirstFilePosition
                Dim file5 As IEdmFile5
                ' Iterates the folder's file positions until the position becomes null. Local
                ' paths are stored, so entries compare with the disk-style path in stPathName.
                Do Until pos.IsNull
                    file5 = folder5.GetNextFile(pos)

                    If clFunction.isValideFile(file5.GetLocalPath(folder5.ID)) Then

                        stList.Add(file5.GetLocalPath(folder5.ID))

                    End If
                Loop
            End If

            ' Get the next file...
            inItem = stList.FindIndex(New Predicate(Of String)(Function(x As String) x = stPathName))
            inItem += inDelta
            ' Clamping keeps the result in range. With 5 files and the current one last (index 4),
            ' a delta of +1 gives 5, which is at least Count-1, so the last file is returned
            ' again.
            If inItem <= 0 Then

                stPathNextFile = stList.Item(0)

            ElseIf inItem >= stList.Count - 1 Then

                stPathNextFile = stList.Item(stList.Count - 1)

            Else

                stPathNextFile = stList.Item(inItem)

            End If
            'Actualiser dans le label
            VisualUpDown(inItem + 1, stList.Count)

            Return stPathNextFile

        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in GetNextFile", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try

    End Function

    ''' <summary>
    ''' Enables both buttons, then disables Previous at or before the first position and Next at or
    ''' after the last, clamping the number shown. (1,5) shows "1/5" with Previous off. (1,1)
    ''' disables both.
    ''' </summary>
    Private Sub VisualUpDown(inItem As Integer, inCount As Integer)

        ' Enabling first matters because swfpbPrevious_EnabledChanged swaps its image on every
        ' Enabled change.
        swfpbPrevious.Enabled = True
        swfpbNext.Enabled = True

        If inItem <= 1 Then

            inItem = 1

            swfpbPrevious.Enabled = False

        End If

        If inItem >= inCount Then

            inItem = inCount
            swfpbNext.Enabled = False

        End If

        swflInfos.Text = inItem.ToString & "/" & inCount.ToString

    End Sub
    ''' <summary>
    ''' Shows image 5 of swfilIcones while Previous is disabled and image 6 while it is enabled. An
    ''' exception here, such as a missing index, is ignored.
    ''' </summary>
    Private Sub swfpbPrevious_EnabledChanged(sender As Object, e As System.EventArgs) Handles swfpbPrevious.EnabledChanged

        Try

            If swfpbPrevious.Enabled = False Then

                swfpbPrevious.Image = swfilIcones.Images.Item(5)

            Else

                swfpbPrevious.Image = swfilIcones.Images.Item(6)

            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub swfbQuit_Click(sender As System.Object, e As System.EventArgs) Handles swfbQuit.Click

        Try

            Me.Close()

        Catch ex As Exception


        End Try


    End Sub

#Region "Form Informations"

    ''' <summary>
    ''' When the main form is activated again, a visible component popup is closed and disposed so
    ''' it does not stay on screen. If disposal throws, the reference is still dropped.
    ''' </summary>
    Private Sub swffMain_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

        Try

            If Not oFormInfo Is Nothing Then

                If oFormInfo.Visible Then

                    oFormInfo.Close()
                    oFormInfo.Dispose()
                    oFormInfo = Nothing

                End If

            End If

        Catch ex As Exception
            oFormInfo = Nothing
        End Try

    End Sub
#Region "MouseMovement"

    ''' <summary>
    ''' Runs on the UI thread through the SelectComponent delegate. It does nothing without a vault
    ''' or when neither the toolbar nor the attribute option is on. For the same component with a
    ''' visible popup it only moves the popup to the mouse. Otherwise it replaces the popup, lays it
    ''' out according to the options, fills it from the vault and fades it in at the cursor.
    ''' </summary>
    Private Sub On_SelectComponent(ByVal stComponentName As String)

        Dim lPosition As Point, stList() As String, stName As String, blFirst As Boolean, stPathComponent As String, stConfigComponent As String
        Dim stInfo As String
        Dim inLeft, inDelta, inWidth As Integer, stInfoForm As String
        Dim FE As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, file5 As IEdmFile5, folder5 As IEdmFolder5, inHeigth As Integer
        Dim sizeInfo As SizeF
        Try

            If _riemVault Is Nothing Then
                Exit Sub
            End If

            'Si aucune option n'est voulue
            If Not blShowToolbar AndAlso Not blShowAttribut Then
                Exit Sub
            End If


            lPosition = MousePosition

            If stComponentName <> "" Then

                'Si un formulaire d'info du composant
                If Not oFormInfo Is Nothing Then

                    If oFormInfo.ComponentName = stComponentName AndAlso oFormInfo.Visible Then

                        oFormInfo.Location = lPosition
                        Exit Sub

                    End If


                    ' A popup for a different component is disposed. Failures are swallowed
                    ' because only a fresh instance is needed.
                    Try

                        oFormInfo.Dispose()

                    Catch ex As Exception

                    End Try

                    oFormInfo = Nothing


                End If

                If oFormInfo Is Nothing Then

                    ' The new popup is translated and shown fully transparent, so it exists before
                    ' its size and content are set.
                    oFormInfo = New swffInfoPart(Me, _riemVault)
                    myPDMStandard.mcmyCAD.TraductionsForm(oFormInfo, oFormInfo, Nothing)
                    oFormInfo.Opacity = 0
                    oFormInfo.Show()

                ElseIf oFormInfo.Opacity = 1 Then
                    'Ne pas fermer l'info dans l'instant
                    Exit Sub

                End If

                'Préparer le calcul
                stList = stComponentName.Split("~")(0).Split("-")
                stName = ""
                blFirst = True


                For inDelta = 0 To stList.Length - 2

                    If blFirst Then

                        stName = stName & stList(inDelta)
                        blFirst = False

                    Else

                        stName = stName & "-" & stList(inDelta)

                    End If

                Next

                stConfigComponent = stComponentName.Split("~")(1)

                stPathComponent = GetComponentByName(stName)

                If stPathComponent IsNot Nothing Then

                    'Orientation du formulaire
                    If Not blShowToolbar Then

                        oFormInfo.ToolStrip1.Visible = False
                        oFormInfo.swfpNum.Location = New Point(3, 3)
                        oFormInfo.swfpNum.Height = oFormInfo.Panel1.Height - 6
                        oFormInfo.Height = 28
                        oFormInfo.Width = 150

                    ElseIf Not blShowAttribut Then

                        oFormInfo.swfpNum.Visible = False
                        oFormInfo.Height = 28
                        oFormInfo.Width = 150

                    End If

                    ' An empty path means GetComponentByName found no dependency ending with this
                    ' name.
                    If stPathComponent <> "" Then


                        'Activé les options

                        oFormInfo.swfbOpen.Enabled = True
                        oFormInfo.swfbOpenSW.Enabled = True
                        oFormInfo.swfbCarte.Enabled = True

                        oFormInfo.swfbGo.Enabled = True
                        oFormInfo.TextBox1.Enabled = True

                        oFormInfo.ComponentName = stComponentName
                        oFormInfo.PathComponent = stPathComponent
                        oFormInfo.ConfigComponent = stConfigComponent



                        'Créer les attributs
                        stInfoForm = ""
                        inHeigth = 0
                        inWidth = 150

                        If blShowAttribut Then
                            folder5 = Nothing
                            file5 = _riemVault.GetFileFromPath(stPathComponent, folder5)

                            If Not file5 Is Nothing Then
                                FE = New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(file5, folder5, stConfigComponent)
                                FE.GetDocIFnotValueConfig = blDocIFnotValueConfig

                                ' Each line of stAttribut is a template. Every "|field|" token,
                                ' meaning a pipe, any non-pipe characters, then a pipe, is
                                ' replaced by FieldConverter2 with a value read from the file for
                                ' this configuration. The widest measured line plus 10 pixels sets
                                ' the width, with 150 as the minimum. The height is 40 plus 16 per
                                ' line, so three lines give 88.
                                For Each stAttributLine As String In stAttribut

                                    stInfo = Regex.Replace(stAttributLine, "[|]{1}([^|]*)[|]{1}", AddressOf FE.matchEvaluatorFunction)
                                    'Mesurer la largeur de la mesure
                                    Using gInfo As System.Drawing.Graphics = oFormInfo.TextBox1.CreateGraphics
                                        sizeInfo = gInfo.MeasureString(stInfo, oFormInfo.TextBox1.Font)
                                    End Using

                                    inLeft = sizeInfo.Width + 10

                                    If inLeft > inWidth Then inWidth = inLeft

                                    If stInfoForm = "" Then

                                        stInfoForm = stInfo

                                    Else

                                        stInfoForm = stInfoForm & vbCrLf & stInfo

                                    End If
                                    inHeigth = inHeigth + 16
                                Next

                                oFormInfo.Height = 40 + inHeigth
                                oFormInfo.Width = inWidth

                                oFormInfo.TextBox1.Text = stInfoForm

                            End If
                        End If

                    Else

                        oFormInfo.swfbOpen.Enabled = False
                        oFormInfo.swfbOpenSW.Enabled = False
                        oFormInfo.swfbCarte.Enabled = False
                        oFormInfo.swfbGo.Enabled = False
                        oFormInfo.TextBox1.Enabled = False

                        If blShowAttribut Then

                            oFormInfo.Height = 72

                            Using gMsg As System.Drawing.Graphics = oFormInfo.TextBox1.CreateGraphics
                                sizeInfo = gMsg.MeasureString(myPDMStandard.mcmyCAD.Traduction2("msg51", "", "", "", "", "", ""), oFormInfo.TextBox1.Font)
                            End Using
                            oFormInfo.Width = sizeInfo.Width + 10

                            oFormInfo.TextBox1.Text = myPDMStandard.mcmyCAD.Traduction2("msg51", "", "", "", "", "", "") 'No part, no assembly or no drawing associate 
                        End If
                    End If

                    oFormInfo.StartPosition = FormStartPosition.Manual
                    oFormInfo.Location = lPosition
                    oFormInfo.Opacity = 0

                    ' Sets the opacity to 0, 0.1 and so on up to 0.8 in one pass with no pause
                    ' between steps, so the popup ends at 0.8.
                    For inDelta = 0 To 8

                        If Not oFormInfo Is Nothing Then

                            oFormInfo.Opacity = inDelta / 10
                        End If

                    Next

                End If

            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in On_SelectComponent", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try

    End Sub


    ''' <summary>
    ''' Mouse-over notifications from the viewer are accepted and ignored.
    ''' </summary>
    Public Sub OnComponentMouseNotify2EventHandler(ByVal ComponentName As String, ByVal ComponentConfigName As String, ByVal XCoordinate As Integer, ByVal YCoordinate As Integer)
        Return
    End Sub

    ' this event is sent when a component is clicked
    Public Sub OnComponentSelectionNotify2EventHandler(ByVal ComponentName As String, ByVal ComponentConfigName As String,
    ByVal XCoordinate As Integer, ByVal YCoordinate As Integer)

        ' Notifications with both coordinates at -1 are skipped. Otherwise the full name is kept
        ' in stSelectComponentName, and only its last "/" segment ("A/B/C" gives "C") is sent to
        ' On_SelectComponent through Me.Invoke so it runs on the form's thread.
        If XCoordinate = -1 AndAlso YCoordinate = -1 Then
            Exit Sub
        End If

        stSelectComponentName = ComponentName
        Dim stList() As String = ComponentName.Split("/")
        Me.Invoke(SelectComponent, stList(stList.Length - 1))

    End Sub

    Private Function GetComponentByName(ByVal ComponentName As String) As String
        Dim stPath, stResult As String

        ' Returns the first entry in the current document's vault dependency list whose text ends
        ' with ComponentName, or "" when none matches.
        stPath = myPDMStandard.mcPdm.GetDependenciesDocument(swfcbAddress.Text, _riemVault).Find(Function(x As String) x.EndsWith(ComponentName))

        'We look if the file exists in the dependency list 
        If stPath Is Nothing Then
            stResult = ""
        Else
            stResult = stPath
        End If

        Return stResult
    End Function

    ''' <summary>
    ''' Once eDrawings has loaded a document, the view operator is reset to none so no tool such as
    ''' measure or move stays active.
    ''' </summary>
    Private Sub OnFinishedLoadingDocument(ByVal FileName As String)

        Try

            Me.swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.emvOperatorNone

        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Loads stPath through the same path as a combo selection, then shows the form. It is declared
    ''' as a Function without a return value, so callers receive Nothing.
    ''' </summary>
    Public Function OpenViewerFile(ByVal stPath As String)

        swfcbAddress.Text = stPath
        swfcbAdress_SelectedIndexChanged(Nothing, Nothing)
        Me.Visible = True

    End Function

#End Region

#End Region

    Private Sub swfcbListConfigurationsPDM_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles swfcbListConfigurationsPDM.SelectedIndexChanged

        ' Reloads the PDM property list for the current file using the configuration just chosen.
        clFunction.DefineInfoPDM(swflvPropertiesePDM, swfcbAddress.Text, _riemVault, swfcbListConfigurationsPDM.Text)

    End Sub

    ''' <summary>
    ''' Ctrl+A selects every row. Ctrl+C copies the selected rows as "text&lt;TAB&gt;second
    ''' column&lt;CRLF&gt;" and, unlike miPropertiesCopy_Click, never copies more than two columns.
    ''' </summary>
    Private Sub swflvInfoSW_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles swflvInfoSW.KeyDown
        Dim oItem As ListViewItem, stCopy As String
        Try
            Select Case e.KeyCode

                Case Keys.A

                    If e.Control Then

                        For Each oItem In swflvInfoSW.Items

                            oItem.Selected = True

                        Next

                    End If


                Case Keys.C

                    If e.Control Then

                        stCopy = ""

                        For Each oItem In swflvInfoSW.SelectedItems

                            stCopy = stCopy & oItem.Text & vbTab & oItem.SubItems(1).Text & vbCrLf
                        Next

                        Clipboard.SetDataObject(stCopy)

                    End If

            End Select
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swflvInfoSW_KeyDown", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Stores the current address in swfpbPrevious.Tag so the next Previous click returns here
    ''' once. It then loads the path in the second column of the first selected row and switches to
    ''' the first tab.
    ''' </summary>
    Private Sub swftsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsmOpen.Click
        Try
            Dim lrListView As ListView

            lrListView = CType(CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl, ListView)
            If lrListView.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            'Sauger le chejmin pour le retour
            swfpbPrevious.Tag = swfcbAddress.Text
            ' Setting Enabled here also swaps the button image through
            ' swfpbPrevious_EnabledChanged.
            swfpbPrevious.Enabled = True

            ' Chargement de l'aperçu sw
            swfcbAddress.Text = lrListView.SelectedItems(0).SubItems(1).Text
            swfcbAdress_SelectedIndexChanged(Nothing, Nothing)

            ' Sélection de l'onglet pour l'aperçu SW
            swftcTabs.SelectTab(0)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swftsmOpen_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub

    Private Sub swftsmOpenSW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsmOpenSW.Click
        Dim lrListView As ListView
        Dim oItem As ListViewItem
        Dim lProcess As Process

        Try

            lrListView = CType(CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl, ListView)
            If lrListView.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            ' Starts one process per selected row with the "open" verb, so the shell opens each
            ' second-column path in its associated application.
            For Each oItem In lrListView.SelectedItems
                lProcess = New Process()
                lProcess.StartInfo.FileName = oItem.SubItems(1).Text
                lProcess.StartInfo.Verb = "open"
                lProcess.Start()

            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swftsmOpenSW_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub
    ''' <summary>
    ''' Collects the distinct folders of the selected rows, lowercased so "C:\A\x" and "c:\a\y" give
    ''' the single entry "c:\a". With a vault, each folder is opened through
    ''' SolidWorksTools.OpenExplorerWindow. Without one, the folder path is started as a process and
    ''' the shell opens it.
    ''' </summary>
    Private Sub swftsmGoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsmGoto.Click

        Dim lrListView As ListView
        Dim lrContextMenuStrip As ContextMenuStrip
        Dim oItem As ListViewItem
        Dim stList As New List(Of String), stDirectory As String
        Try

            lrContextMenuStrip = CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip)
            lrListView = CType(lrContextMenuStrip.SourceControl, ListView)

            If lrListView.SelectedItems.Count = 0 Then Exit Sub

            stList = New List(Of String)

            For Each oItem In lrListView.SelectedItems

                stDirectory = IO.Path.GetDirectoryName(oItem.SubItems(1).Text).ToLower

                If stList.Find(Function(x As String) stDirectory = x) Is Nothing Then

                    stList.Add(stDirectory)
                End If


            Next

            If Not _riemVault Is Nothing Then

                stList.ForEach(Sub(x) _
                               SolidWorksTools.OpenExplorerWindow(_riemVault, x))

            Else

                For Each stDirectory In stList

                    With New Process

                        .StartInfo.FileName = stDirectory
                        .Start()

                    End With

                Next

            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swftsmGoto_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub

    Private Sub swftsmProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsmProperty.Click
        Dim lrListView As ListView
        Dim lrEdmFolder As IEdmFolder5
        Dim lrEdmFile As IEdmFile5
        Dim lProcess As Process
        Dim path As String

        Try
            If Not _riemVault Is Nothing Then
                lrListView = CType(CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl, ListView)
                If lrListView.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                lrEdmFolder = Nothing
                lrEdmFile = _riemVault.GetFileFromPath(lrListView.SelectedItems(0).SubItems(1).Text, lrEdmFolder)

                If Not lrEdmFile Is Nothing Then
                    path = "conisio://" & _riemVault.Name & "/properties?projectid=" & lrEdmFolder.ID & "&documentid=" & lrEdmFile.ID & "&objecttype=1"
                    lProcess = New Process()
                    lProcess.StartInfo.FileName = path
                    lProcess.Start()
                End If
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swftsmProperty_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub
    ''' <summary>
    ''' Same two-column copy as the other list handlers, but without a Try block. oItem is typed
    ''' Object, so Text and SubItems are resolved late-bound.
    ''' </summary>
    Private Sub swftsmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsmCopy.Click
        Dim lrListView As ListView, oItem As Object, stCopy As String

        lrListView = CType(CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl, ListView)
        If lrListView.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        stCopy = ""

        For Each oItem In lrListView.SelectedItems

            stCopy = stCopy & oItem.Text & vbTab _
                & oItem.SubItems(1).Text & vbCrLf

        Next
        Clipboard.SetDataObject(stCopy)


    End Sub
End Class

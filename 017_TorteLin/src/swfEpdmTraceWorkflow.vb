' Shows, for one or more files in a PDM vault, a picture of the workflow each file belongs to, and
' lets the user pan, zoom, add files by drag and drop, remove them, and save the picture as an
' image that is then added to the vault. On load, the caller-set vault name and (file id, folder
' id) pairs become list items. Each item's Tag holds a private EdmFileInfo cache. The SQL
' credentials in the saved configuration give a connection string that CoreService and ViewService
' use to read and draw the workflow. Selecting an item draws its workflow, or reuses the cached
' bitmap when the file's state id is unchanged, and then fits it to the panel. Zooming and fitting
' write the display size back into that cache. EdmVaultName, Tuples, Standard and
' RcmConfigManagement must be set before the form loads.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports TorteLin.EpdmTraceWorkflow

Friend Class swfEpdmTraceWorkflow

    ''' <summary>
    ''' Per-item cache kept in each ListViewItem.Tag: the drawn bitmap, the display size it was last
    ''' shown at, the local path, the vault entry, and the workflow name and state id it was drawn
    ''' for.
    ''' </summary>
    Private Class EdmFileInfo
        Private _Bitmap As Bitmap
        Public Property Bitmap As Bitmap
            Get
                Return _Bitmap
            End Get
            Set(value As Bitmap)
                _Bitmap = value
            End Set
        End Property
        Private _Width As Integer
        ''' <summary>
        ''' Display size of the picture box for this file, updated after drawing, zooming and
        ''' fitting, and reapplied when the cached bitmap is shown again.
        ''' </summary>
        Public Property Width As Integer
            Get
                Return _Width
            End Get
            Set(value As Integer)
                _Width = value
            End Set
        End Property
        Private _Height As Integer
        Public Property Height As Integer
            Get
                Return _Height
            End Get
            Set(value As Integer)
                _Height = value
            End Set
        End Property
        Private _Path As String
        Public Property Path As String
            Get
                Return _Path
            End Get
            Set(value As String)
                _Path = value
            End Set
        End Property
        Private _EdmFileInfo As Object
        ''' <summary>
        ''' Holds the anonymous entry with EdmFile and EdmFolderId members, the same instance that
        ''' sits in EdmFileInfos, read through late binding.
        ''' </summary>
        Public Property EdmFileObject As Object
            Get
                Return _EdmFileInfo
            End Get
            Set(value As Object)
                _EdmFileInfo = value
            End Set
        End Property
        Private _WorkflowName As String
        Public Property WorkflowName As String
            Get
                Return _WorkflowName
            End Get
            Set(value As String)
                _WorkflowName = value
            End Set
        End Property
        Private _WorkflowNameStateID As Integer
        ''' <summary>
        ''' State id the cached bitmap was drawn for; ShowWorkFlow redraws when the file's current
        ''' state id differs.
        ''' </summary>
        Public Property WorkflowNameStateID As Integer
            Get
                Return _WorkflowNameStateID
            End Get
            Set(value As Integer)
                _WorkflowNameStateID = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Anchor for panning: the point inside the picture box where the left button went down.
    ''' </summary>
    Private oPoint As Point = New Point(0, 0)

    Private _EdmFileInfos As List(Of Object)
    ''' <summary>
    ''' Each entry is an anonymous object with EdmFile (IEdmFile5) and EdmFolderId; the list item
    ''' Tags point to these same instances.
    ''' </summary>
    Public Property EdmFileInfos As List(Of Object)
        Get
            Return _EdmFileInfos
        End Get

        Set(value As List(Of Object))
            _EdmFileInfos = value
        End Set
    End Property
    Private _EdmVault As EPDM.Interop.epdm.EdmVault5
    ''' <summary>
    ''' GetArguments replaces this with a new vault object logged in by name, so a vault assigned by
    ''' the caller is only used before that call.
    ''' </summary>
    Public Property EdmVault As EPDM.Interop.epdm.EdmVault5
        Get
            Return _EdmVault
        End Get

        Set(value As EPDM.Interop.epdm.EdmVault5)
            _EdmVault = value
        End Set
    End Property
    Private _Language As Integer
    Public Property Language As Integer
        Get
            Return _Language
        End Get
        Set(value As Integer)
            _Language = value
        End Set
    End Property
    Private _Tuples As List(Of Tuple(Of Integer, Integer))
    ''' <summary>
    ''' Input pairs of (file id, folder id) set by the caller; duplicates are dropped and ids of
    ''' zero or below are skipped when loading.
    ''' </summary>
    Public Property Tuples As List(Of Tuple(Of Integer, Integer))
        Get
            Return _Tuples
        End Get
        Set(value As List(Of Tuple(Of Integer, Integer)))
            _Tuples = value
        End Set
    End Property
    Private _EdmVaultName As String
    Public Property EdmVaultName As String
        Get
            Return _EdmVaultName
        End Get
        Set(value As String)
            _EdmVaultName = value
        End Set
    End Property
    Private _RcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    Public Property RcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData)
        Get
            Return _RcmConfigManagement
        End Get
        Set(value As myPDMtools_SaveLoadOptions(Of TaskConfigData))
            _RcmConfigManagement = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by SetSqlParams and passed to the CoreService lookups in ShowWorkFlow.
    ''' </summary>
    Private _ServerName As String
    Private _PassWord As String
    Private _UserName As String
    Private _ConnectionString As String
    Private _Standard As myPDMStandard2013.Standard
    Public Property Standard As myPDMStandard2013.Standard
        Get
            Return _Standard
        End Get
        Set(value As myPDMStandard2013.Standard)
            _Standard = value
        End Set
    End Property

    Private Sub swfEpdmTraceWorkflow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub MainFrm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' Traductions
            Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

            ' Envoie d'une statistique d'utilisation
            Standard.mcmyCAD.SendStat(EdmVault, "TraceWorkflow", "myPDMtools")

            ' The usage statistic above receives the vault set by the caller, because loadData is
            ' where the vault is created and logged into.
            loadData()
        Catch ex As Exception
            ' Any failure is logged and the form closes; this includes the NotSupportedException
            ' that GetArguments throws when no file could be resolved.
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
            CloseMe()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the list first, then needs the SQL parameters before anything is drawn. The last list
    ''' item is shown first, matching _LastSelectedFileIndex as set in GetArguments. Returns no
    ''' value.
    ''' </summary>
    Public Function loadData()
        GetArguments()

        If SetSqlParams() Then
            ShowWorkFlow(ListView1.Items.Count - 1)
            Me.TopMost = True
        Else
            CloseMe()
        End If


    End Function

    Private Sub CloseMe()
        ' Posts the close to the message queue, so it runs after the current handler, for example
        ' Load, returns rather than inside it.
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             Me.Close()
                                         End Sub))
        Return
    End Sub

    ''' <summary>
    ''' Reads the vault's database server and the SQL login from the saved configuration, then
    ''' resolves the vault's database name and builds _ConnectionString. Returns False, after
    ''' showing a message, when the user name or password is empty.
    ''' </summary>
    Private Function SetSqlParams() As Boolean
        Dim clPDM As New clPDM(Standard)
        clPDM.GetDbServerAndDbName(_ServerName, Nothing, EdmVault)
        _UserName = RcmConfigManagement.Configuration.General_UserSQL
        _PassWord = RcmConfigManagement.Configuration.General_SQLPassWord

        If String.IsNullOrEmpty(_UserName) OrElse String.IsNullOrEmpty(_PassWord) Then
            MessageBox.Show(Standard.mcmyCAD.Traduction2("swfEpdmTraceWorkflow.msg001", "", "", "", "", "", ""), Standard.mcmyCAD.Traduction2("swfEpdmTraceWorkflow.swfEpdmTraceWorkflow.Text", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim dbName As String = CoreService.Instance.GetDBNameByVaultName(EdmVaultName, _ServerName, _UserName, _PassWord)
        _ConnectionString = CoreService.Instance.GetConnectionString(_ServerName, dbName, _UserName, _PassWord)

        Return True
    End Function

    Private Sub GetArguments()
        ' Logs in with the form's window handle as parent; EdmVaultName must be set beforehand.
        EdmVault = New EPDM.Interop.epdm.EdmVault5Class()
        EdmVault.LoginAuto(EdmVaultName, Handle.ToInt32)

        EdmFileInfos = New List(Of Object)

        Dim EdmFileID As Integer = 0
        Dim EdmFolderID As Integer = 0
        Dim edmFile As EPDM.Interop.epdm.IEdmFile5

        ' Tuple equality is by value, so (12, 3) given twice becomes one entry.
        Tuples = Tuples.Distinct().ToList()
        For Each elem In Tuples
            EdmFileID = elem.Item1
            EdmFolderID = elem.Item2
            If EdmFileID > 0 Then
                edmFile = EdmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, EdmFileID)

                ' Only ids that resolve to a vault file are kept; others are skipped without a
                ' message.
                If edmFile IsNot Nothing Then
                    EdmFileInfos.Add(New With {.EdmFile = edmFile, .EdmFolderId = EdmFolderID})
                End If
            End If
        Next


        ListView1.Items.Clear()
        If EdmFileInfos.Count > 0 Then
            For Each f In EdmFileInfos
                AddEdmFileInfo(f)
            Next
        Else
            ' With no usable file, this exception ends loading and, through the Load handler,
            ' closes the form.
            Throw New System.NotSupportedException
        End If

        ' Points at the last item, the one loadData shows first.
        _LastSelectedFileIndex = ListView1.Items.Count - 1

        ' A single file needs no list, so its panel is collapsed.
        If ListView1.Items.Count = 1 Then
            spcontener.Panel1Collapsed = True
        Else
            spcontener.Panel1Collapsed = False
        End If

    End Sub

    ''' <summary>
    ''' Turns an entry into a list item. It resolves the local path in the entry's folder, gets an
    ''' icon per upper-cased extension, and stores a fresh EdmFileInfo in the item's Tag. On error
    ''' the exception is logged and no item is added.
    ''' </summary>
    Private Sub AddEdmFileInfo(fileEntry As Object)
        Try
            Dim path As String = CType(fileEntry.EdmFile, EPDM.Interop.epdm.IEdmFile5).GetLocalPath(CInt(fileEntry.EdmFolderId))

            Dim checkKey As String = System.IO.Path.GetExtension(path)
            checkKey = checkKey.ToUpper

            ' Icons are cached by extension, so ".SLDPRT" and ".sldprt" share one image, and a
            ' local copy is fetched from the vault only for the first file of each extension.
            If Not ImageList1.Images.Keys.Contains(checkKey) Then

                If Not IO.File.Exists(path) Then
                    ' ExtractAssociatedIcon needs a file on disk, so a missing local copy is
                    ' fetched from the vault first.
                    Standard.mcPdm.GetCopyFileFromVault(EdmVault, path, 0, EPDM.Interop.epdm.EdmGetFlag.EdmGet_Simple)
                End If

                If IO.File.Exists(path) Then
                    Dim fileIcon As Icon = Icon.ExtractAssociatedIcon(path)
                    ImageList1.Images.Add(checkKey, fileIcon)
                End If
            End If

            Dim item = New ListViewItem(System.IO.Path.GetFileName(path))
            ' If no icon could be made, this key matches no image in the list.
            item.ImageKey = checkKey
            item.Tag = New EdmFileInfo With {
                .Path = path,
                .EdmFileObject = fileEntry
            }

            ListView1.Items.Add(item)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Form wheel: a step of -120 gives 100/120 ≈ 0.83 (shrink) and +120 gives 1.2 (grow).
    ''' AutoScroll is switched off while resizing and back on afterwards.
    ''' </summary>
    Private Sub MainFrm_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        Try
            Me.AutoScroll = False
            If e.Delta < 0 Then
                Me.ZoomInOut(100 / Math.Abs(e.Delta), e.Location)
            Else
                Me.ZoomInOut(Math.Abs(e.Delta) / 100.0F, e.Location)
            End If
            Me.AutoScroll = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            oPoint = e.Location
        End If
    End Sub

    ''' <summary>
    ''' The box moves by the cursor's offset from the anchor; since e.Location is relative to the
    ''' box, the grabbed point stays under the cursor. A middle-button drag uses the last
    ''' left-button anchor.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Or e.Button = System.Windows.Forms.MouseButtons.Middle Then
            PictureBox1.Location += (e.Location - oPoint)
        End If
    End Sub

    ''' <summary>
    ''' The wheel over the picture runs in the opposite direction to the form handler: +120 gives
    ''' 0.83 and -120 gives 1.2.
    ''' </summary>
    Private Sub PictureBox1_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseWheel
        Try
            Me.AutoScroll = False
            If e.Delta > 0 Then
                Me.ZoomInOut(100 / Math.Abs(e.Delta), e.Location)
            Else
                Me.ZoomInOut(Math.Abs(e.Delta) / 100.0F, e.Location)
            End If
            Me.AutoScroll = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scales the picture box by ratio while keeping each side between 100 and 5000 pixels. It then
    ''' shifts the box so the zoom follows the given location and stores the new size in the current
    ''' file's cache. Any error is ignored, and Finally shows the box again.
    ''' </summary>
    Sub ZoomInOut(ratio As Single, Optional _MouseLocation As System.Drawing.Point = Nothing)
        Try
            ' The whole step is rejected, not clamped: a 4500-pixel-wide box with ratio 1.2 would
            ' reach 5400, so it is left unchanged.
            If PictureBox1.Width * ratio < 100 Or PictureBox1.Width * ratio > 5000 Then
                Exit Sub
            End If
            If PictureBox1.Height * ratio < 100 Or PictureBox1.Height * ratio > 5000 Then
                Exit Sub
            End If
            ' Hidden during the resize and shift so the intermediate layout is not drawn.
            Me.PictureBox1.Hide()

            PictureBox1.MinimumSize = New System.Drawing.Size(100, 100)
            PictureBox1.MaximumSize = New System.Drawing.Size(5000, 5000)
            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom

            Dim oldSize = PictureBox1.Size
            PictureBox1.Width *= ratio
            PictureBox1.Height *= ratio

            ' Location measured from the box's top-left. Toolbar calls pass no location, so it is
            ' (0,0) and p becomes (-Left, -Top).
            Dim p = New Point(-PictureBox1.Left + _MouseLocation.X, -PictureBox1.Top + _MouseLocation.Y)

            ' Growing divides by the new size, shrinking by the old one. Example: width 1000 →
            ' 1200 with p.X = 600 gives -200 / (1200 / 600) = -100, so Left moves 100 to the left.
            ' With the box at the origin and no mouse location, p.X is 0, the divisor is infinite
            ' and Left does not move.
            If ratio > 1 Then
                PictureBox1.Left += (oldSize.Width - PictureBox1.Width) / (PictureBox1.Width / p.X)
                PictureBox1.Top += (oldSize.Height - PictureBox1.Height) / (PictureBox1.Height / p.Y)
            Else
                PictureBox1.Left += (oldSize.Width - PictureBox1.Width) / (oldSize.Width / p.X)
                PictureBox1.Top += (oldSize.Height - PictureBox1.Height) / (oldSize.Height / p.Y)
            End If

            UpdateEdmFileInfo()

        Catch ex As Exception
        Finally
            Me.PictureBox1.Show()
        End Try

    End Sub

    Private Sub swfbCancel_Click(sender As System.Object, e As System.EventArgs) Handles swfbCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the workflow of the item at pos. It reuses the cached bitmap when the file's state id
    ''' is unchanged and draws a text placeholder when the file has no workflow. Otherwise it
    ''' queries the workflow layout and draws it at five times its size.
    ''' </summary>
    Private Sub ShowWorkFlow(pos As Integer)
        ' The state id below is read from the entry held in the item's own EdmFileInfo.
        Dim fileInfo As EdmFileInfo = ListView1.Items(pos).Tag
        Me.Text = UserControlTitle1.mcTitle & " " & System.IO.Path.GetFileName(fileInfo.Path)

        Dim stateID As Integer = 0
        Try
            stateID = CoreService.Instance.GetStateId(fileInfo.EdmFileObject.EdmFile)

            ' Example: drawn at state 7 and still at 7, so the bitmap is reused. If the file is
            ' now at 8, the state id is updated here and the code below redraws.
            If fileInfo.Bitmap IsNot Nothing AndAlso fileInfo.WorkflowNameStateID = stateID Then
                PictureBox1.Tag = fileInfo
                ShowWorkFlow(fileInfo)
                Exit Sub
            Else
                fileInfo.WorkflowNameStateID = stateID
            End If

        Catch ex As CustomException When ex.ErrorCode = ErrorCode.NO_WORKFLOW_ASSOCIATED_WITH_THIS_DOCUMENT
            ' stateID is still 0 here because GetStateId threw. This test matches only while the
            ' cached state id is 0, as after an earlier placeholder, since the placeholder path
            ' leaves that id unchanged.
            If fileInfo.Bitmap IsNot Nothing AndAlso fileInfo.WorkflowNameStateID = stateID Then
                ShowWorkFlow(fileInfo)
                Exit Sub
            Else
                ' The placeholder is a fixed 800 by 400 bitmap with the translated message in
                ' 50-point Arial; PictureBox1.Tag is left as it was.
                Dim bmpNoWorkFlow = New Bitmap(800, 400)

                Dim r = New System.Drawing.Rectangle(0, 0, 800, 400)
                Dim g As Graphics = Graphics.FromImage(bmpNoWorkFlow)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.PixelOffsetMode = PixelOffsetMode.HighQuality
                Using placeholderFont As New Drawing.Font("Arial", 50, System.Drawing.FontStyle.Regular)
                    g.DrawString(Standard.mcmyCAD.Traduction2("swfEpdmTraceWorkflow.msg002", "", "", "", "", "", ""), placeholderFont, System.Drawing.Brushes.Black, r)
                End Using
                g.Dispose()

                PictureBox1.Image = bmpNoWorkFlow
                fileInfo.Bitmap = bmpNoWorkFlow
                fileInfo.Width = PictureBox1.Width
                fileInfo.Height = PictureBox1.Height
                Exit Sub
            End If
        End Try

        Dim workflowWidth As Integer = 0
        Dim workflowHeight As Integer = 0
        Dim workFlowName As String = ""
        ' Fills workflowWidth, workflowHeight and workFlowName for the state id found above.
        CoreService.Instance.GetWidthHeightWorkFlowNameAndConnectionString(workflowWidth, workflowHeight, workFlowName, _ConnectionString, EdmVault.Name, _ServerName, _UserName, _PassWord, stateID)
        ShowWorkFlowName(workFlowName)

        ' Scale factor: a layout of 200 by 100 gives a 1075 by 575 pixel bitmap ((200+15)*5 and
        ' (100+15)*5), while drawing uses points at page scale t-2 = 3.
        Dim t As Integer = 5

        PictureBox1.Width = (workflowWidth + 15) * t
        PictureBox1.Height = (workflowHeight + 15) * t

        Dim bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g1 As Graphics = Graphics.FromImage(bmp)
        g1.SmoothingMode = SmoothingMode.None
        g1.PageUnit = System.Drawing.GraphicsUnit.Point
        g1.PageScale = t - 2
        g1.Clear(System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer)))

        Dim workflowTransitionChartInfo As DataTable = CoreService.Instance.GetWorkflowTransitionChartInfo(workFlowName, _ConnectionString)
        ' The bound is the upper index, so the array has Rows.Count + 1 slots. The loop fills the
        ' first Rows.Count of them, one per transition row, taking column 1 as the transition id.
        Dim workflowTransitionArrowNodeChartInfo(workflowTransitionChartInfo.Rows.Count) As DataTable

        For i = 0 To workflowTransitionChartInfo.Rows.Count - 1
            Dim transitionID As Integer = workflowTransitionChartInfo.Rows(i)(1)

            workflowTransitionArrowNodeChartInfo(i) = CoreService.Instance.GetWorkflowTransitionArrowNodeChartInfo(workFlowName, transitionID, _ConnectionString)
        Next

        ' Order matters because later calls paint over earlier ones, so the state and transition
        ' boxes lie on top of the arrows.
        ViewService.Instance.DrawWorkflowTransitionArrowNode(g1, workflowTransitionChartInfo, workflowTransitionArrowNodeChartInfo)
        ViewService.Instance.DrawWorkflowStateBox(g1, stateID, workFlowName, _ConnectionString, True)
        ViewService.Instance.DrawWorkflowTransitionBox(g1, workFlowName, _ConnectionString)
        g1.Dispose()

        PictureBox1.Image = bmp

        ' Caches the full-size dimensions first; FitImage below then overwrites Width and Height
        ' in the cache through UpdateEdmFileInfo.
        fileInfo.Bitmap = bmp
        fileInfo.Width = PictureBox1.Width
        fileInfo.Height = PictureBox1.Height
        fileInfo.WorkflowName = workFlowName
        ' Tag is set after a full drawing or when a cached drawing is shown again. Saving uses it both as the enable check and for
        ' the default folder and name.
        PictureBox1.Tag = fileInfo

        FitImage()

        TableLayoutPanel1.BackColor = PictureBox1.BackColor
    End Sub

    ''' <summary>
    ''' Puts a cached drawing back at the size it was last displayed, without querying the database.
    ''' </summary>
    Private Sub ShowWorkFlow(fileInfo As EdmFileInfo)
        PictureBox1.Width = fileInfo.Width
        PictureBox1.Height = fileInfo.Height
        PictureBox1.Image = fileInfo.Bitmap
        PictureBox1.Refresh()

        ShowWorkFlowName(fileInfo.WorkflowName)
    End Sub

    ''' <summary>
    ''' Selecting an item records its index, shows its workflow and arms the one-time focus move in
    ''' PictureBox1_MouseEnter. Fitting comes after showing, so the fitted size is what ends up
    ''' cached.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            If ListView1.SelectedIndices.Count > 0 Then
                _LastSelectedFileIndex = ListView1.SelectedIndices(0)

                Me.ShowWorkFlow(_LastSelectedFileIndex)
                _JustSelectedItemInListView = True
                FitImage()
            End If
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click
        Try
            ElementHost1.Focus()
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Set after a selection or refresh, so that the next time the cursor enters the picture, focus
    ''' moves to ElementHost1 once.
    ''' </summary>
    Dim _JustSelectedItemInListView As Boolean
    Private Sub PictureBox1_MouseEnter(sender As System.Object, e As System.EventArgs) Handles PictureBox1.MouseEnter
        Try
            If _JustSelectedItemInListView Then
                ElementHost1.Focus()
                _JustSelectedItemInListView = False
            End If
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' One step grows by 5%. The zoom-out button divides by 1.05 (about 0.952), so one click of
    ''' each returns to the original size apart from rounding.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        Try
            Me.ZoomInOut(1.05)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            Me.ZoomInOut(1 / 1.05)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites any existing file at imagePath and saves the full-resolution bitmap, not the
    ''' zoomed display, in the format chosen by extension. It then adds the file to the vault's root
    ''' folder.
    ''' </summary>
    Public Sub SaveToImage(imagePath As String)

        If System.IO.File.Exists(imagePath) Then
            System.IO.File.Delete(imagePath)
        End If

        ' PNG is the default, so ".png" and any unlisted extension such as ".jpeg" or ".tif" save
        ' as PNG. ".jpg", ".bmp" and ".tiff" are matched case-insensitively.
        Dim format As ImageFormat = ImageFormat.Png
        Select Case IO.Path.GetExtension(imagePath).ToUpper
            Case ".JPG"
                format = ImageFormat.Jpeg
            Case ".BMP"
                format = ImageFormat.Bmp
            Case ".TIFF"
                format = ImageFormat.Tiff
        End Select
        PictureBox1.Image.Save(imagePath, format)
        EdmVault.RootFolder.AddFile(Me.Handle.ToInt32(), imagePath, "", 0)
    End Sub

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            Me.FitImage()
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.Click
        Try
            If PictureBox1.Tag Is Nothing Then
                Exit Sub
            End If

            Dim SaveFileDialog1 = New SaveFileDialog()
            ' Filter order makes JPG the first file type offered.
            SaveFileDialog1.Filter = "jpg|*.JPG|png|*.PNG|bmp|*.BMP|tiff|*.TIFF"
            Dim pictureTag = PictureBox1.Tag
            SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(pictureTag.Path)
            SaveFileDialog1.FileName = IO.Path.GetFileNameWithoutExtension(pictureTag.Path)
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim imagePath = SaveFileDialog1.FileName
                SaveToImage(imagePath)
            End If

        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Drops on the picture show a move effect and drops on the list show a copy effect; both end
    ''' in drag.
    ''' </summary>
    Private Sub PictureBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragEnter
        Try
            e.Effect = DragDropEffects.Move
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub


    Private Sub PictureBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragDrop
        Try
            Dim paths() As String = Nothing

            Me.Cursor = New Cursor(Cursor.Current.Handle)
            ' Moves the pointer left by the width of UserPanel2 before reading the dropped data.
            Cursor.Position = New Point(Cursor.Position.X - UserPanel2.Width, Cursor.Position.Y)

            ' Paths come from the standard file-drop format; an empty drop ends here.
            paths = e.Data.GetData(System.Windows.DataFormats.FileDrop)
            If paths Is Nothing OrElse paths.Count <= 0 Then Exit Sub
            drag(paths)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub



    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter
        Try
            e.Effect = DragDropEffects.Copy
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub ListView1_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragDrop
        Try
            Dim paths() As String = Nothing

            Me.Cursor = New Cursor(Cursor.Current.Handle)
            Cursor.Position = New Point(Cursor.Position.X - UserPanel2.Width, Cursor.Position.Y)

            Me.Refresh()

            paths = e.Data.GetData(System.Windows.DataFormats.FileDrop)
            If paths Is Nothing OrElse paths.Count <= 0 Then Exit Sub

            drag(paths)

        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds each dropped path that is not listed yet and stores its entry in EdmFileInfos. Paths
    ''' for which GetFileFromPath returns no file are skipped, and so are paths already in the list.
    ''' </summary>
    Private Sub drag(paths As String())
        Dim folderResult As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Dim fileResult As EPDM.Interop.epdm.IEdmFile5 = Nothing
        Dim fileEntry = Nothing
        Dim needFitImage As Boolean = False
        For Each p In paths
            If Not Exists(p) Then
                ' folderResult receives the parent folder, whose ID becomes the entry's folder id.
                fileResult = EdmVault.GetFileFromPath(p, folderResult)
                If fileResult IsNot Nothing Then
                    fileEntry = New With {.EdmFile = fileResult, .EdmFolderId = folderResult.ID}
                    AddEdmFileInfo(fileEntry)
                    EdmFileInfos.Add(fileEntry)
                    needFitImage = True
                End If
            End If
        Next


        If needFitImage Then
            ' Shows the most recently added file: selecting it draws its workflow.
            ListView1.SelectedItems.Clear()
            ListView1.Items(ListView1.Items.Count - 1).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive linear search over the list items' paths. It stops at the first match and
    ''' returns False for an empty list.
    ''' </summary>
    Private Function Exists(path As String)
        Dim i As Integer = 0
        Dim result As Boolean = False
        While (Not result) AndAlso (i < ListView1.Items.Count)
            result = path.ToUpper.Equals(CType(ListView1.Items(i).Tag, EdmFileInfo).Path.ToUpper)
            i += 1
        End While
        Return result
    End Function

    ''' <summary>
    ''' Removes the selected file. With nothing selected, SelectedItems(0) throws and the error is
    ''' only logged.
    ''' </summary>
    Private Sub SupprimerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SupprimerToolStripMenuItem.Click
        Try
            Dim item = ListView1.SelectedItems(0)
            Dim fileInfo As EdmFileInfo = item.Tag

            ' The Tag holds the same entry object that was added to EdmFileInfos, so Remove finds
            ' it by reference.
            EdmFileInfos.Remove(fileInfo.EdmFileObject)

            Dim itemIndex = item.Index

            ' Keeps the selection at the same position: deleting index 2 of 3 selects index 1,
            ' while deleting index 0 selects the item that moves into index 0. Selecting raises
            ' SelectedIndexChanged, which redraws.
            If itemIndex = ListView1.Items.Count - 1 Then
                itemIndex -= 1
            End If

            ListView1.Items.Remove(item)

            If ListView1.Items.Count > 0 Then
                ListView1.Items(itemIndex).Selected = True
            Else
                PictureBox1.Image = Nothing
                ' -1 turns off UpdateEdmFileInfo and makes the refresh button do nothing.
                _LastSelectedFileIndex = -1
            End If
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Index of the item whose cache receives size changes; -1 when the list is empty.
    ''' </summary>
    Private _LastSelectedFileIndex As Integer
    Private Sub UpdateEdmFileInfo()
        If _LastSelectedFileIndex > -1 Then
            Dim fileInfo As EdmFileInfo = ListView1.Items(_LastSelectedFileIndex).Tag
            fileInfo.Width = PictureBox1.Width
            fileInfo.Height = PictureBox1.Height
        End If
    End Sub

    Private Sub ShowWorkFlowName(workFlowName As String)
        UserPanel1.Title = Standard.mcmyCAD.Traduction2("swfEpdmTraceWorkflow.UserPanel1.Text", "", "", "", "", "", "") & " : " & workFlowName
        UserPanel1.Refresh()
    End Sub

    ''' <summary>
    ''' Resets pan and zoom: the box takes Panel1's size at the origin, and Zoom mode keeps the
    ''' bitmap's aspect ratio inside it. The new size is then cached for the current file.
    ''' </summary>
    Sub FitImage()
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        PictureBox1.Size = New Drawing.Size(Panel1.Width, Panel1.Height)
        PictureBox1.Location = New Point(0, 0)

        UpdateEdmFileInfo()
    End Sub

    Private Sub PictureBox1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles PictureBox1.PreviewKeyDown
        ' KeyData must equal Keys.F, so only F without modifiers fits the image. Ctrl+S is matched
        ' on KeyCode plus Control and runs the save button.
        If e.KeyData = Keys.F Then
            FitImage()
        End If
        If e.KeyCode = Keys.S AndAlso e.Control Then
            ToolStripButton4_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub UserPanel1_Paint(sender As Object, e As PaintEventArgs) Handles UserPanel1.Paint

    End Sub

    ''' <summary>
    ''' This and the handlers below only show a message box naming the event.
    ''' </summary>
    Private Sub UserPanel1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles UserPanel1.PreviewKeyDown
        MsgBox("UserPanel1")
    End Sub

    Private Sub swfEpdmTraceWorkflow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        MsgBox("KeyDown")
    End Sub

    Private Sub Panel1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Panel1.PreviewKeyDown
        MsgBox("KeyDownPanel1")
    End Sub

    Private Sub spcontener_KeyDown(sender As Object, e As KeyEventArgs) Handles spcontener.KeyDown
        MsgBox("KeyDownPanel1")
    End Sub

    ''' <summary>
    ''' Redraws the current file. ShowWorkFlow rereads its state id, so a changed state is redrawn
    ''' and an unchanged one reuses the cache.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As System.Object, e As System.EventArgs) Handles swfbUpdate.Click
        If _LastSelectedFileIndex < 0 Then Exit Sub
        Me.ShowWorkFlow(_LastSelectedFileIndex)
        _JustSelectedItemInListView = True
        FitImage()
    End Sub

End Class

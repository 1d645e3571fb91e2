' Turns DocBundle error codes into message texts and either shows them as Windows Forms dialogs
' or, in workflow task mode, writes them to the log. Callers get the logger through the shared
' Instance property, which builds a new one whenever the task mode, Standard object or vault
' differs from the values last stored. Alert maps each code to a message key, buttons and icon,
' then passes everything to ShowOrLogMsg. ShowOrLogMsg decides between the dialog and the log. The
' three context values are shared fields of the base Logger, so every FormLogger sees whatever the
' latest construction wrote.
Imports DocBundle.Core
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Forms
Public Class FormLogger
    Inherits DocBundle.Core.Logger

    ''' <summary>
    ''' Cached logger handed out by Instance; it is replaced, not mutated, when the context changes.
    ''' </summary>
    Private Shared _Instance As FormLogger

    ''' <summary>
    ''' Simple Lazy instanciation
    ''' </summary>
    ''' <param name="isTaskMode">Indicate whether action happens in a SolidWorks Workflow Task</param>
    ''' <param name="standard">Current recorded instance of Standard class</param>
    ''' <param name="edmVault">Current recorded instance of IEdmVault11 class</param>
    Public Shared ReadOnly Property Instance(ByVal isTaskMode As Boolean, ByVal standard As myPDMStandard2013.Standard, ByVal edmVault As IEdmVault11) As FormLogger
        Get
            ' Standard and vault are compared by reference, so passing a different Standard object
            ' for the same vault still builds a new logger. Because the fields are shared, the new
            ' context is also what any earlier FormLogger reference now reads.
            If _Instance Is Nothing OrElse isTaskMode <> Logger._IsTaskMode OrElse standard IsNot Logger._Standard OrElse edmVault IsNot Logger._EdmVault Then _Instance = New FormLogger(isTaskMode, standard, edmVault)
            Return _Instance
        End Get
    End Property


    ''' <summary>
    ''' Private, so Instance is the only way to build one; it writes the shared base fields that
    ''' Alert and ShowOrLogMsg read.
    ''' </summary>
    Private Sub New(ByVal isTaskMode As Boolean, ByVal standard As myPDMStandard2013.Standard, ByVal edmVault As IEdmVault11)
        _IsTaskMode = isTaskMode
        _Standard = standard
        _EdmVault = edmVault
    End Sub


    ''' <summary>
    ''' Every branch assigns msg, buttons and icon before the single call at the end; most use OK
    ''' with the Hand icon. The text for each key, with optional arguments, comes from
    ''' _Standard.mcmyCAD.Traduction2, so _Standard must be set even before the task-mode check in
    ''' ShowOrLogMsg.
    ''' </summary>
    Public Overrides Sub Alert(ByVal owner As Form, ByVal code As DocBundleErrorCode, Optional ByVal args As Object = Nothing)
        Dim msg As String = ""
        Dim title As String = "DocBundle"
        Dim buttons As MessageBoxButtons
        Dim icon As MessageBoxIcon
        Dim showLogFile As Boolean = False

        Select Case code
            Case DocBundleErrorCode.SECTION_NAME_EXIST
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg023")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.EMPTY_SECTION_NAME
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg024")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.NO_SELECTED_NODE
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg025")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.SELECTED_NODE_IS_NOT_SECTION
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg026")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.SOME_DOCUMENTS_EXISTS
                ' Here args must be a String array; each name goes on its own line under the
                ' heading text, e.g. {"A.pdf","B.pdf"} yields heading, newline, A.pdf, newline,
                ' B.pdf.
                Dim names As String() = CType(args, String())
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg027")
                For Each name As String In names
                    msg &= Environment.NewLine
                    msg &= name
                Next
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.DOCUMENT_NOT_FOUND
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg028", args)
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.CVD_FILE_NAME_EXISTS
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg029", args)
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.FAVORITE_NAME_EXISTS
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg030")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.NO_CVD_FILE_SELECTED
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg031")
                buttons = MessageBoxButtons.OK
                ' One of only two codes shown with the Exclamation icon instead of Hand.
                icon = MessageBoxIcon.Exclamation
            Case DocBundleErrorCode.CVD_FILE_NOT_EXTRACTED
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg032")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.CVD_FILE_ERROR_FORMAT
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg033")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.SELECTED_FILE_NOT_CVD
                ' The extension is passed as a fixed argument, so callers supply no args for this
                ' code.
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg034", ".mptdb")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.EMPTY_CONDITION_PROPERTY_NAME
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg035")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.CONDITION_WITHOUT_SECTION
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg036")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.CONDITION_WITHOUT_EXTENSION
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg036-1")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand

            Case DocBundleErrorCode.CANNOT_CONVERT_DOCUMENT
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg037", args)
                ' The only code using YesNo and showLogFile, so answering Yes opens the log file
                ' in ShowOrLogMsg.
                buttons = MessageBoxButtons.YesNo
                icon = MessageBoxIcon.Hand
                showLogFile = True
            Case DocBundleErrorCode.CANNOT_CHOOSE_NO_PDM_FILE
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg038")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand

            Case DocBundleErrorCode.DIRECTORY_EXISTS
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg039", args)
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand

            Case DocBundleErrorCode.EMPTY_GENERATION_PATH
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg040")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand

            Case DocBundleErrorCode.CANNOT_CREATE_EMPTY_SECTION_SETTINGS
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg042")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.CANNOT_ADD_CONVERT_DOCUMENT_TO_FORMAT
                ' args must be indexable with at least three elements, read in order as the
                ' message arguments.
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg045", args(0), args(1), args(2))
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand

            Case DocBundleErrorCode.CANNOT_DETETE_DIRECTORY
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg062")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.FILE_IN_USE
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg063", args)
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.FILE_LOCKED_BY_ANOTHER_USER
                ' args must hold two elements here and for FILE_LOCKED_IN_ANOTHER_COMPUTER below.
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg064", args(0), args(1))
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.FILE_LOCKED_IN_ANOTHER_COMPUTER
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg065", args(0), args(1))
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.EMPTY_FLYLEAF
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg066")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.NOCOMPATIBLE_FLYLEAF
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg066-1")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.EMPTY_WATERMARK_TEXT
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg067")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.EMPTY_WATERMARK_IMG
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg068")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.CANNOT_ADD_FOLDERS
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg069")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.NOT_FOUND_DOCUMENTS
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg075", args)
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Exclamation

            Case DocBundleErrorCode.WATERMARK_IMG_NOT_VALID
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg106")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.BUNDLE_NAME_CONTAINS_SPECIAL_CHARS
                ' Built by concatenation rather than through Traduction2 arguments: args(0), then
                ' " : ", the key text, a space and args(1).
                msg = args(0) & " : " & _Standard.mcmyCAD.Traduction2("DocBundle.msg107") & " " & CType(args(1), String)
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand

            Case DocBundleErrorCode.EMPTY_GENERATION_NAME
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg109")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.EMPTY_BUNDLE
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg125")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.EMPTY_INTERCALAIRE_WORD
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg151")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            Case DocBundleErrorCode.CANNOT_EXTRACTFILE
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg188", args)
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
            ' Any code not listed, including ones added to the enum later, falls back to one
            ' generic message.
            Case Else
                msg = _Standard.mcmyCAD.Traduction2("DocBundle.msg126")
                buttons = MessageBoxButtons.OK
                icon = MessageBoxIcon.Hand
        End Select

        ' The array order title, buttons, icon must match the indexes ShowOrLogMsg reads from
        ' args.
        ShowOrLogMsg(owner, msg, {title, buttons, icon}, showLogFile)
    End Sub


    ''' <summary>
    ''' When args is given it must be an array of title, buttons and icon in that order; when it is
    ''' Nothing a plain OK dialog with no title is shown.
    ''' </summary>
    Public Overrides Sub ShowOrLogMsg(ByVal owner As Form, ByVal message As String, Optional args As Object = Nothing, Optional ByVal showLogFile As Boolean = False)
        ' In task mode nothing is displayed, so r is never set and showLogFile has no effect; the
        ' message only goes to the log.
        If Not _IsTaskMode Then
            Dim r As DialogResult
            ' Wrapped in a Func so the same call can run either directly or through owner.Invoke.
            Dim show As Func(Of DialogResult) = Function() If(args Is Nothing, MessageBox.Show(owner, message), MessageBox.Show(owner, message, CType(args(0), String), CType(args(1), MessageBoxButtons), CType(args(2), MessageBoxIcon)))
            ' Invoke runs the dialog on the owner's UI thread, so callers on worker threads can use
            ' it; without an owner (017's menu handler), the dialog stands alone.
            r = If(owner Is Nothing, show(), CType(owner.Invoke(show), DialogResult))

            ' The log is opened only on an explicit Yes, which only YesNo dialogs can return.
            If showLogFile AndAlso r = DialogResult.Yes Then
                Try
                    Dim logFile As String = _Standard.LogPath
                    ' Process.Start on a file path opens it with the program associated with its
                    ' type; a missing file is skipped silently.
                    If IO.File.Exists(logFile) Then Process.Start(logFile)
                Catch ex As Exception
                    ' A failure to open the log is itself written to the log rather than shown or
                    ' rethrown.
                    _Standard.myCAD_WriteErrInLog(ex, Err)
                End Try
            End If
        Else
            ' Without a Standard object the message is dropped, since there is nowhere to write
            ' it.
            If _Standard IsNot Nothing Then _Standard.myCAD_WriteInLog(message)
        End If
    End Sub


End Class
End Namespace

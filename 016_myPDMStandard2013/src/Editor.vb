' Wraps a WebBrowser control whose blank HTML document is put into design mode, so the user edits
' rich text in place. Formatting actions go through Document.ExecCommand, and state queries go
' through the IHTMLDocument2 held in domdocument. Editor_Load runs InitBrowser first, because the
' document-backed members rely on domdocument. It then fills the font and size boxes and starts a
' timer whose ticks copy command states into the toolbar buttons and combo boxes. The combo boxes
' also write back into the document, and the updatefont and updatefontsize flags stop a
' programmatic refresh from being sent back as a user change. Html and SetHtmlAsync move the body
' markup in and out, and several members await WaitCompleteReadyState so they act only once the
' document reports complete.
Imports System.ComponentModel
Imports EPDM.Interop.epdm
Imports mshtml
Imports System.Text.RegularExpressions
Imports EditorCommon.Standard

Public Class Editor
  ''' <summary>
  ''' The MSHTML view of WebBrowser.Document, set in InitBrowser. While it is Nothing, ReadyState
  ''' reports Uninitialized, so the font, size and color getters return their defaults.
  ''' </summary>
  Dim domdocument As IHTMLDocument2

  Sub New()
    ' Cet appel est requis par le concepteur.
    InitializeComponent()

    ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
  End Sub
  ''' <summary>
  ''' Returns Nothing before Complete, or when queryCommandValue yields null or DBNull, as with a
  ''' mixed selection, or a font name that is not installed on this machine.
  ''' </summary>
  Public Property EditorFont As FontFamily
    Get
      ' Guard against querying a document that is still loading. The EditorFont setter compares
      ' against EditorFont?.Name, so a Nothing here means the name is always sent.
      If Me.ReadyState <> ReadyState.Complete Then
        Return Nothing
      End If

      Dim ffont As Object = domdocument.queryCommandValue("FontName")
      If ffont Is Nothing OrElse TypeOf (ffont) Is DBNull Then Return Nothing

      Try
        Return New Drawing.FontFamily(CStr(ffont))
      Catch ex As ArgumentException
        Return Nothing
      End Try
    End Get
    Set(value As FontFamily)
      ' Names are compared ignoring case, so re-applying the current font sends no command. With
      ' no single current font, as with a mixed selection, the font is always sent.
      If value Is Nothing OrElse String.IsNullOrEmpty(value.Name) OrElse value.Name.ToLower.Equals(EditorFont?.Name.ToLower) Then Return
      WebBrowser.Document.ExecCommand("FontName", False, value.Name)
    End Set

  End Property
  ''' <summary>
  ''' Font size on the 1 to 7 scale of the HTML FontSize command, the same values
  ''' InitFontSizeComboBox lists. The getter returns 0 when the document is not ready or the query
  ''' yields nothing.
  ''' </summary>
  Public Property EditorFontSize As Integer
    Get
      Const _default As Integer = 0
      If Me.ReadyState <> ReadyState.Complete Then
        Return _default
      End If
      Dim fontsize As Object = Nothing

      fontsize = domdocument.queryCommandValue("FontSize")

      ' A null or DBNull value comes back as 0, which matches no item in the size box, so
      ' UpdateFontSizeComboBox leaves the shown size alone.
      If fontsize Is Nothing OrElse TypeOf (fontsize) Is DBNull Then Return _default
      Dim fontsizestring As String = fontsize.ToString
      If String.IsNullOrEmpty(fontsizestring) Then Return _default
      Dim returnvalue As Integer = CInt(fontsizestring)
      ' Only the upper bound is clamped: a reported 9 comes back as 7, while 0 or a negative value
      ' passes through unchanged.
      Return If(returnvalue > 7, 7, returnvalue)
    End Get
    Set(value As Integer)
      ' The same upper clamp applies on the way in, so setting 9 sends "7".
      Dim curfontsize As Integer = If(value > 7, 7, value)
      ' Reading EditorFontSize queries the document, so re-selecting the current size sends no
      ' command. When the getter returns 0, any size from 1 to 7 differs and is applied.
      If curfontsize = Me.EditorFontSize Then Return
      WebBrowser.Document.ExecCommand("FontSize", False, curfontsize.ToString)
    End Set
  End Property
  Public Sub Bold()
    WebBrowser.Document.ExecCommand("Bold", False, Nothing)
  End Sub
  ''' <summary>
  ''' Reports the command state at the current selection. OnTimerTick polls this and the other Is
  ''' functions to keep the toolbar buttons checked in step with the caret.
  ''' </summary>
  Public Function IsBold() As Boolean
    Return domdocument.queryCommandState("Bold")
  End Function
  Public Sub Italic()
    WebBrowser.Document.ExecCommand("Italic", False, Nothing)
  End Sub
  Public Function IsItalic() As Boolean
    Return domdocument.queryCommandState("Italic")
  End Function
  Public Sub Underline()
    WebBrowser.Document.ExecCommand("Underline", False, Nothing)
  End Sub
  Public Function IsUnderline() As Boolean
    Return domdocument.queryCommandState("Underline")
  End Function
  ''' <summary>
  ''' The getter converts the string MSHTML reports through ColorService.ConvertToColor. It falls
  ''' back to black when the document is not ready or the query yields null or DBNull.
  ''' </summary>
  Public Property EditorForeColor As Drawing.Color
    Get
      If Me.ReadyState <> ReadyState.Complete Then
        Return Drawing.Color.Black
      End If

      Dim fcolor As Object = domdocument.queryCommandValue("ForeColor")
      If fcolor Is Nothing OrElse TypeOf (fcolor) Is DBNull Then Return Drawing.Color.Black
      Return ColorService.ConvertToColor(fcolor.ToString)
    End Get
    Set(value As Drawing.Color)
      ' Sent as #RRGGBB with alpha dropped, so Color.FromArgb(128, 255, 0, 16) becomes #FF0010.
      Dim color As String = String.Format("#{0:X2}{1:X2}{2:X2}", value.R, value.G, value.B)
      WebBrowser.Document.ExecCommand("ForeColor", False, color)
    End Set
  End Property
  ''' <summary>
  ''' Mirrors EditorForeColor, with white as the fallback, and is sent in the same #RRGGBB form.
  ''' </summary>
  Public Property EditorBackColor As Drawing.Color
    Get
      If Me.ReadyState <> ReadyState.Complete Then
        Return Drawing.Color.White
      End If

      Dim bcolor As Object = domdocument.queryCommandValue("BackColor")
      If bcolor Is Nothing OrElse TypeOf (bcolor) Is DBNull Then Return Drawing.Color.White
      Return ColorService.ConvertToColor(bcolor.ToString)
    End Get
    Set(value As Drawing.Color)
      Dim color As String = String.Format("#{0:X2}{1:X2}{2:X2}", value.R, value.G, value.B)
      WebBrowser.Document.ExecCommand("BackColor", False, color)
    End Set
  End Property
  Public Sub InsertImage()
    ' Passing True as the showUI argument lets MSHTML open its own image dialog, so no URL is
    ' supplied here. ImageButton_Click shows a notice first.
    WebBrowser.Document.ExecCommand("InsertImage", True, Nothing)
  End Sub
  Public Sub JustifyLeft()
    WebBrowser.Document.ExecCommand("JustifyLeft", False, Nothing)
  End Sub
  Public Function IsJustifyLeft() As Boolean
    Return domdocument.queryCommandState("JustifyLeft")
  End Function
  Public Sub JustifyRight()
    WebBrowser.Document.ExecCommand("JustifyRight", False, Nothing)
  End Sub
  Public Function IsJustifyRight() As Boolean
    Return domdocument.queryCommandState("JustifyRight")
  End Function
  Public Sub JustifyCenter()
    WebBrowser.Document.ExecCommand("JustifyCenter", False, Nothing)
  End Sub
  Public Function IsJustifyCenter() As Boolean
    Return domdocument.queryCommandState("JustifyCenter")
  End Function
  Public Sub JustifyFull()
    WebBrowser.Document.ExecCommand("JustifyFull", False, Nothing)
  End Sub
  Public Function IsJustifyFull() As Boolean
    Return domdocument.queryCommandState("JustifyFull")
  End Function
  ''' <summary>
  ''' IsOrderedList queries the same command name, so the button state and the action stay paired;
  ''' the same pairing holds for the unordered list below.
  ''' </summary>
  Public Sub OrderedList()
    WebBrowser.Document.ExecCommand("InsertOrderedList", False, Nothing)
  End Sub
  Public Function IsOrderedList() As Boolean
    Return domdocument.queryCommandState("InsertOrderedList")
  End Function
  Public Sub UnorderedList()
    WebBrowser.Document.ExecCommand("InsertUnorderedList", False, Nothing)
  End Sub
  Public Function IsUnorderedList() As Boolean
    Return domdocument.queryCommandState("InsertUnorderedList")
  End Function
  ''' <summary>
  ''' Indent and Outdent have no state query, so OnTimerTick never updates the indent buttons.
  ''' </summary>
  Public Sub Indent()
    WebBrowser.Document.ExecCommand("Indent", False, Nothing)
  End Sub
  Public Sub Outdent()
    WebBrowser.Document.ExecCommand("Outdent", False, Nothing)
  End Sub
  Public Sub StrikeThrough()
    WebBrowser.Document.ExecCommand("StrikeThrough", False, Nothing)
  End Sub
  Public Function IsStrikeThrough() As Boolean
    Return domdocument.queryCommandState("StrikeThrough")
  End Function
  ''' <summary>
  ''' Inserts the clipboard contents at the caret. RedirectToOriginalPageToolStripButton_Click puts
  ''' its placeholder on the clipboard before calling this, and OnAddPdmVarsForm_Apply calls it when
  ''' AddPdmVarsForm raises Apply.
  ''' </summary>
  Public Sub Paste()
    WebBrowser.Document.ExecCommand("Paste", False, Nothing)
  End Sub
  ''' <summary>
  ''' Maps MSHTML's readyState string onto the ReadyState enum, ignoring case. An unknown string
  ''' counts as Uninitialized, just like a missing domdocument, so waiters keep waiting and getters
  ''' keep their defaults.
  ''' </summary>
  Public ReadOnly Property ReadyState As ReadyState
    Get
      If domdocument Is Nothing Then Return ReadyState.Uninitialized
      Select Case domdocument.readyState.ToLower()
        Case "uninitialized"
          Return ReadyState.Uninitialized
        Case "loading"
          Return ReadyState.Loading
        Case "loaded"
          Return ReadyState.Loaded
        Case "interactive"
          Return ReadyState.Interactive
        Case "complete"
          Return ReadyState.Complete
        Case Else
          Return ReadyState.Uninitialized
      End Select

    End Get
  End Property
  ''' <summary>
  ''' Set while code writes FontComboBox.Text, so that any SelectedIndexChanged raised by the write
  ''' returns early in UpdateFontName instead of reapplying the font.
  ''' </summary>
  Dim updatefont As Boolean

  ''' <summary>
  ''' Typed names that are not installed families make the FontFamily constructor throw. In that
  ''' case the box is reset to the document's current font under the guard, or emptied when the
  ''' selection has no single font.
  ''' </summary>
  Private Sub UpdateFontName(sender As Object, e As EventArgs)
    Try

      If updatefont Then Return

      Dim newfont As FontFamily = Nothing

      Try
        ' Text is read rather than SelectedItem, so a name typed into the box is tried on Leave,
        ' as well as a name picked from the list.
        newfont = New Drawing.FontFamily(FontComboBox.Text)
      Catch exp As Exception
        newfont = EditorFont
        updatefont = True
        FontComboBox.Text = newfont?.Name
        updatefont = False
        Return
      End Try
      EditorFont = newfont

    Catch ex As Exception
      ' Errors are only written to the log and not rethrown. The button handlers below follow the
      ' same pattern, so a failing command is logged and the UI carries on.
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try

  End Sub


  ''' <summary>
  ''' Reads the selection type string, ignoring case. Anything other than text or control comes back
  ''' as None, and OnTimerTick enables HyperlinkButton only when the type is not None.
  ''' </summary>
  Public ReadOnly Property SelectionType As SelectionType
    Get
      Select Case domdocument.selection.type.ToLower()
        Case "text"
          Return SelectionType.Text
        Case "control"
          Return SelectionType.Control
        Case "none"
          Return SelectionType.None
      End Select
      Return SelectionType.None
    End Get
  End Property

  ''' <summary>
  ''' Looks for an existing link in the selection and prefills LinkDialog with its scheme, host and
  ''' path; on acceptance it wraps the selection in the new link. A text selection counts as a link
  ''' only when its whole HTML is one anchor, optionally inside a single p. A control selection
  ''' counts only when it is an img whose parent is an a element. In every other case href stays
  ''' empty and the dialog opens blank.
  ''' </summary>
  Public Sub SelectLink()
    Dim href As String = String.Empty

    Select Case Me.SelectionType
      Case SelectionType.Text
        Dim txtRange As IHTMLTxtRange = DirectCast(domdocument.selection.createRange(), IHTMLTxtRange)
        If txtRange Is Nothing OrElse String.IsNullOrEmpty(txtRange.htmlText) Then Return


        ' The pattern requires href as the only attribute, right after <a, and no markup inside
        ' the link text. So <p><a href="u">text</a></p> matches, but an anchor with a second
        ' attribute or a bold word inside it does not.
        Dim regex As New Regex("^\s*(<p>)?\s*<a\s*href=""([^""]+)"">[^<]+</a>\s*(</p>)?\s*$", RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
        If regex.Match(txtRange.htmlText).Success Then
          ' The value is cut out by position, not from the regex group. For <a href="ab">, num1 is
          ' 3 + 6 = 9 and the closing quote is found at 11, so Substring(9, 2) gives "ab".
          Dim num1 As Integer = (txtRange.htmlText.IndexOf("href=""") + 6)
          Dim num2 As Integer = txtRange.htmlText.IndexOf(""">", num1)
          href = txtRange.htmlText.Substring(num1, num2 - num1)
        End If

      Case SelectionType.Control
        ' A control selection holds elements such as images, and only the first one is examined.
        Dim ControlRange As IHTMLControlRange = DirectCast(domdocument.selection.createRange(), IHTMLControlRange)

        If ControlRange Is Nothing OrElse ControlRange.length <= 0 Then Return

        Dim ControlElement As IHTMLElement = ControlRange.item(0)

        If ControlElement Is Nothing Then Return

        If String.Compare(ControlElement.tagName, "img", True) <> 0 Then Return

        ' Only an image directly inside an anchor counts, so the href is read from the parent a
        ' element.
        ControlElement = ControlElement.parentElement

        If ControlElement Is Nothing Then Return

        If String.Compare(ControlElement.tagName, "a", True) <> 0 Then Return

        href = CStr(ControlElement.getAttribute("href", 0))
    End Select

    Using form As New LinkDialog

      Dim parsedUri As Uri = Nothing

      If Uri.TryCreate(href, UriKind.Absolute, parsedUri) Then
        form.URL = String.Format("{0}{1}", parsedUri.Host, If(parsedUri.PathAndQuery = vbNullString, Nothing, parsedUri.PathAndQuery.TrimEnd("/"c)))
        form.Scheme = String.Format("{0}://", parsedUri.Scheme)
      End If

      form.ShowDialog(Me.ParentForm)
      If Not form.Accepted Then Return

      ' Scheme and URL are joined without a separator, matching the split above. The result is
      ' empty only when both fields are empty.
      Dim newhref As String = String.Format("{0}{1}", form.Scheme, form.URL)
      If String.IsNullOrEmpty(newhref) Then
        MessageBox.Show(Me.ParentForm, "Invalid URL")
        Return
      End If

      InsertLink(newhref)

    End Using
  End Sub
  ''' <summary>
  ''' Sends CreateLink without UI, so the url is applied as given to the current selection.
  ''' </summary>
  Public Sub InsertLink(url As String)
    WebBrowser.Document.ExecCommand("CreateLink", False, url)
  End Sub
  Public Sub InsertBreak()
    WebBrowser.Document.ExecCommand("InsertHorizontalRule", False, Nothing)
  End Sub
  ''' <summary>
  ''' Only the body's inner HTML is read and written, so the html and body wrapper built by
  ''' InitBrowser stays in place. Reading before a body exists gives an empty string, and setting an
  ''' empty string leaves the body untouched rather than clearing it.
  ''' </summary>
  Public Property Html As String
    Get
      If WebBrowser.Document Is Nothing OrElse WebBrowser.Document.Body Is Nothing Then Return String.Empty
      Return WebBrowser.Document.Body.InnerHtml
    End Get
    Set(value As String)
      If Not String.IsNullOrEmpty(value) Then
        If WebBrowser.Document IsNot Nothing AndAlso WebBrowser.Document.Body IsNot Nothing Then
          WebBrowser.Document.Body.InnerHtml = value
        End If

      End If
    End Set
  End Property
  ''' <summary>
  ''' DocumentText loads an empty page, its DOM is captured in domdocument, and designMode On makes
  ''' the body editable so the ExecCommand calls act on what the user types.
  ''' </summary>
  Private Sub InitBrowser()
    WebBrowser.DocumentText = "<html><body></body></html>"
    domdocument = DirectCast(WebBrowser.Document.DomDocument, IHTMLDocument2)
    domdocument.designMode = "On"
  End Sub
  ''' <summary>
  ''' Each installed family becomes both a list item and an autocomplete suggestion. Leave and
  ''' SelectedIndexChanged both route to UpdateFontName, so a typed name is applied when focus
  ''' leaves the box.
  ''' </summary>
  Private Sub InitFontComboBox()
    Dim acsc As New AutoCompleteStringCollection
    For Each ff As FontFamily In Drawing.FontFamily.Families
      FontComboBox.Items.Add(ff.Name)
      acsc.Add(ff.Name)
    Next
    FontComboBox.AutoCompleteMode = AutoCompleteMode.Suggest
    FontComboBox.AutoCompleteSource = AutoCompleteSource.CustomSource
    FontComboBox.AutoCompleteCustomSource = acsc
    AddHandler FontComboBox.Leave, AddressOf UpdateFontName
    AddHandler FontComboBox.SelectedIndexChanged, AddressOf UpdateFontName
  End Sub
  ''' <summary>
  ''' Items 1 to 7 match the scale EditorFontSize clamps to. UpdateFontSizeComboBox compares them by
  ''' CInt.
  ''' </summary>
  Private Sub InitFontSizeComboBox()
    For i As Integer = 1 To 7
      FontSizeComboBox.Items.Add(i.ToString)
    Next i
  End Sub
  ''' <summary>
  ''' The same guard as updatefont, for FontSizeComboBox. It is set while UpdateFontSizeComboBox
  ''' selects an item, so FontSizeComboBox_SelectedIndexChanged does not send the size back.
  ''' </summary>
  Dim updatefontsize As Boolean
  Private timer As Timer
  ''' <summary>
  ''' Drives OnTimerTick every 200 ms. The FormClosed handler that stops the timer is attached only
  ''' after WaitCompleteReadyState returns.
  ''' </summary>
  Private Async Sub InitTimer()
    timer = New Timer()
    timer.Start()
    timer.Interval = 200
    AddHandler timer.Tick, AddressOf OnTimerTick
    Await WaitCompleteReadyState()
    AddHandler Me.ParentForm.FormClosed, AddressOf OnParentFormClosed
  End Sub

  ''' <summary>
  ''' Copies the document state at the caret into the toolbar: each toggle button shows its
  ''' command's state, and the font boxes refresh unless they have focus. Any exception is logged,
  ''' and the next tick tries again.
  ''' </summary>
  Private Sub OnTimerTick(sender As Object, e As EventArgs)
    Try

      BoldButton.Checked = Me.IsBold
      ItalicButton.Checked = Me.IsItalic
      StrikeThroughButton.Checked = Me.IsStrikeThrough
      UnderlineButton.Checked = Me.IsUnderline
      OrderedListButton.Checked = Me.IsOrderedList
      UnorderedListButton.Checked = Me.IsUnorderedList
      JustifyLeftButton.Checked = Me.IsJustifyLeft
      JustifyRightButton.Checked = Me.IsJustifyRight
      JustifyCenterButton.Checked = Me.IsJustifyCenter
      JustifyFullButton.Checked = Me.IsJustifyFull
      HyperlinkButton.Enabled = Not Me.SelectionType = SelectionType.None
      UpdateFontNameComboBox()
      UpdateFontSizeComboBox()

    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
    End Try
  End Sub
  ''' <summary>
  ''' Stops polling once the host form closes, so no further ticks query the document.
  ''' </summary>
  Private Sub OnParentFormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
    Try

      timer.Stop()

    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  ''' <summary>
  ''' Handed to AddPdmVarsForm when its button is clicked.
  ''' </summary>
  Public Property Vault As EPDM.Interop.epdm.IEdmVault5
  Public Property Language As Integer

  ''' <summary>The values of Language, numbered as clmyCAD.e_Languages.</summary>
  Public Enum Languages
    fr = 0
    en = 1
    de = 2
    zh = 3
    pl = 4
  End Enum
  ''' <summary>
  ''' Reads and writes the button's Visible flag directly.
  ''' </summary>
  Public Property ShowRedirectToOriginalPageButton As Boolean
    Get
      Return RedirectToOriginalPageToolStripButton.Visible
    End Get
    Set(value As Boolean)
      RedirectToOriginalPageToolStripButton.Visible = value
    End Set
  End Property
  Public Property ShowAddPdmVarsButton As Boolean
    Get
      Return swftsbAddPdmVars.Visible
    End Get
    Set(value As Boolean)
      swftsbAddPdmVars.Visible = value
    End Set
  End Property

  Private Sub FontSizeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FontSizeComboBox.SelectedIndexChanged

    Try

      If updatefontsize Then Return

      ' The trimmed text is parsed with CInt. A non-numeric entry throws and is logged, and the
      ' document size stays unchanged.
      Dim fontsize As Integer = CInt(FontSizeComboBox.Text.Trim)

      EditorFontSize = fontsize

    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try

  End Sub

  Private Sub BoldButton_Click(sender As Object, e As EventArgs) Handles BoldButton.Click
    Try
      Bold()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub ItalicButton_Click(sender As Object, e As EventArgs) Handles ItalicButton.Click
    Try
      Italic()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub UnderlineButton_Click(sender As Object, e As EventArgs) Handles UnderlineButton.Click
    Try
      Underline()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub FontColorButton_Click(sender As Object, e As EventArgs) Handles FontColorButton.Click
    Try
      ' The dialog starts from the selection's current color. The new color is applied only when
      ' ShowColorDialog returns True.
      Dim color As Drawing.Color = EditorForeColor
      If ColorService.ShowColorDialog(color, Me) Then
        EditorForeColor = color
      End If
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub BackColorButton_Click(sender As Object, e As EventArgs) Handles BackColorButton.Click
    Try
      Dim color As Drawing.Color = EditorBackColor
      If ColorService.ShowColorDialog(color, Me) Then
        EditorBackColor = color
      End If
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub ImageButton_Click(sender As Object, e As EventArgs) Handles ImageButton.Click
    Try
      ' The notice has its own empty Try, so a failing lookup or message box does not stop the
      ' image dialog from opening.
      Try
        MessageBox.Show(Me.ParentForm, EditorCommon.Standard.mcmyCAD.Traduction("EditorForm.msg02", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Catch ex As Exception
      End Try
      InsertImage()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub JustifyLeftButton_Click(sender As Object, e As EventArgs) Handles JustifyLeftButton.Click
    Try
      JustifyLeft()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub JustifyCenterButton_Click(sender As Object, e As EventArgs) Handles JustifyCenterButton.Click
    Try
      JustifyCenter()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub JustifyRightButton_Click(sender As Object, e As EventArgs) Handles JustifyRightButton.Click
    Try
      JustifyRight()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub JustifyFullButton_Click(sender As Object, e As EventArgs) Handles JustifyFullButton.Click
    Try
      JustifyFull()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub OrderedListButton_Click(sender As Object, e As EventArgs) Handles OrderedListButton.Click
    Try
      OrderedList()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub UnorderedListButton_Click(sender As Object, e As EventArgs) Handles UnorderedListButton.Click
    Try
      UnorderedList()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub OutdentButton_Click(sender As Object, e As EventArgs) Handles OutdentButton.Click
    Try
      Outdent()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub IndentButton_Click(sender As Object, e As EventArgs) Handles IndentButton.Click
    Try
      Indent()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub HyperlinkButton_Click(sender As Object, e As EventArgs) Handles HyperlinkButton.Click
    Try
      SelectLink()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  Private Sub StrikeThroughButton_Click(sender As Object, e As EventArgs) Handles StrikeThroughButton.Click
    Try
      StrikeThrough()
    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub

  ''' <summary>
  ''' Opens AddPdmVarsForm with the vault, and its Apply event pastes into the document. If showing
  ''' it owned by ParentForm throws, the form is shown again without an owner.
  ''' </summary>
  Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles swftsbAddPdmVars.Click
    Try

      Dim addform As New AddPdmVarsForm With {.Vault = Me.Vault, .OpenAdd = True}
      AddHandler addform.Apply, AddressOf OnAddPdmVarsForm_Apply
      Try
        addform.ShowDialog(Me.ParentForm)
      Catch ex As Exception
        addform.ShowDialog()
      End Try


    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)

    End Try
  End Sub
  Private Sub OnAddPdmVarsForm_Apply(sender As Object, e As EventArgs)
    Paste()
  End Sub
  ''' <summary>
  ''' Disposing the control also ends the polling timer, whether or not the FormClosed handler was
  ''' attached.
  ''' </summary>
  Private Sub Editor_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
      If timer Is Nothing Then Return
      timer.Stop()
      timer.Dispose()
  End Sub

  Private Sub RedirectToOriginalPageToolStripButton_Click(sender As Object, e As EventArgs) Handles RedirectToOriginalPageToolStripButton.Click
    ' The placeholder goes through the clipboard so that Paste inserts it at the caret. This
    ' replaces whatever the clipboard held before.
    System.Windows.Forms.Clipboard.SetText("[[PAGE_NUMBER]]")
    Paste()
  End Sub

  ''' <summary>
  ''' Edits the raw body markup in the Source dialog and writes it back only on OK. An empty result
  ''' is ignored by the Html setter.
  ''' </summary>
  Private Sub SourceBouton_Click(sender As Object, e As EventArgs) Handles SourceBouton.Click
    Dim s As Source = New Source
    s.tsource = Me.Html
    EditorCommon.Standard.mcmyCAD.TraductionsForm(s, s, Nothing)
    If s.ShowDialog(Me.ParentForm) = DialogResult.OK Then
      Me.Html = s.tsource
    End If
  End Sub


  Private Async Sub Editor_Load(sender As Object, e As EventArgs) Handles Me.Load
    Try
      ' Skipped in the designer. InitBrowser must come first, because the combo boxes and the
      ' timer ticks query domdocument. InitTimer is not awaited, and TraductionsForm runs only
      ' after the document is complete.
      If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then Return

      InitBrowser()
      InitFontComboBox()
      InitFontSizeComboBox()
      InitTimer()
      Await WaitCompleteReadyState()
      EditorCommon.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

    Catch ex As Exception
      EditorCommon.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
    End Try
  End Sub
  ''' <summary>
  ''' Not refreshed while the box has focus, so a name being typed is not overwritten. A
  ''' NullReferenceException from the focus check ends the refresh. The text is written only when
  ''' the document reports a single font that differs from the text shown, and the write is made
  ''' under the updatefont guard.
  ''' </summary>
  Private Async Sub UpdateFontNameComboBox()
    Try
      If FontComboBox.Focused Then Return
    Catch exp As NullReferenceException
      Return
    End Try

    Await WaitCompleteReadyState()
    Dim ff As FontFamily = EditorFont
    If ff Is Nothing Then Return
    Dim ffname As String = ff.Name
    If FontComboBox.Text.Equals(ffname) Then Return
    updatefont = True
    FontComboBox.Text = ffname
    updatefont = False
  End Sub
  ''' <summary>
  ''' Not refreshed while the box has focus. Otherwise it selects the item equal to the document's
  ''' size, so a reported 3 selects item "3". A 0 matches no item, so the previous choice stays
  ''' shown.
  ''' </summary>
  Private Async Sub UpdateFontSizeComboBox()

    Try
      If FontSizeComboBox.Focused Then Return
    Catch exp As NullReferenceException
      Return
    End Try

    Await WaitCompleteReadyState()

    Dim fs As Integer = EditorFontSize
    For Each fonts As Object In FontSizeComboBox.Items
      If CInt(fonts) = fs Then
        ' With nothing selected, CInt of Nothing is 0, which differs from every item, so the first
        ' match is always selected.
        If CInt(FontSizeComboBox.SelectedItem) <> CInt(fonts) Then
          updatefontsize = True
          FontSizeComboBox.SelectedItem = fonts
          updatefontsize = False
          Exit For
        End If
      End If
    Next

  End Sub
  ''' <summary>
  ''' Unlike the Html setter, this waits for the document to finish loading before writing the body.
  ''' An empty string is ignored, and callers cannot await it.
  ''' </summary>
  Public Async Sub SetHtmlAsync(html As String)
    If String.IsNullOrEmpty(html) Then Return
    Await WaitCompleteReadyState()

    If WebBrowser.Document IsNot Nothing AndAlso WebBrowser.Document.Body IsNot Nothing Then
      WebBrowser.Document.Body.InnerHtml = html
    End If

  End Sub
  ''' <summary>
  ''' Completes once ReadyState reads Complete. The check loops inside Task.Run on a thread-pool
  ''' thread, so the awaiting UI code keeps running.
  ''' </summary>
  Private Async Function WaitCompleteReadyState() As Task
    Await Task.Run(Sub()
                     Do

                     Loop Until Me.ReadyState = ReadyState.Complete
                   End Sub)
  End Function
End Class

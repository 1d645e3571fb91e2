Public Partial Class LinkDialog
    Public Sub New()
        InitializeComponent()
        LoadUrls()
		AddHandler UrlComboBox.TextChanged, AddressOf OnUrlComboBox_TextChanged
    End Sub

    Public Property URL() As String
        Get
            ' Trimmed, so both the label built by UpdateUrlLabel and the entry saved to settings
            ' ignore surrounding spaces.
            Return UrlComboBox.Text.Trim()
        End Get
        Set(ByVal value As String)
            UrlComboBox.Text = value
        End Set
    End Property

    Public Property Scheme() As String
        Get
            Return SchemeComboBox.Text
        End Get
        Set(ByVal value As String)
            SchemeComboBox.Text = value
        End Set
    End Property

    Public Property FullUrl() As String
        Get
            Return UrlLabel.Text
        End Get
        Set(ByVal value As String)
            UrlLabel.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Stays False unless OK succeeds, including when the form is closed any other way.
    ''' </summary>
    Public ReadOnly Property Accepted() As Boolean
        Get
            Return _accepted
        End Get
    End Property

	Private _accepted As Boolean

    Private Sub LoadUrls()
        ' Splitting with Nothing splits on whitespace, so the newline-joined list written by
        ' OKButton_Click comes back as one item per URL.
        For Each url As String In My.Settings.LinkDialgURLs.Split(Nothing)
            UrlComboBox.Items.Add(url)
        Next
    End Sub

    Private Sub OnUrlComboBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateUrlLabel()
    End Sub

Private Sub LinkDialog_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        EditorCommon.Standard.mcControl.SaveFormState2(Me, False, "", "2025", EditorCommon.PRODUCT_NAME, "")
    End Sub

    Private Sub LinkDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
		
		' The caller's URL and Scheme are put back after TraductionsForm, so those values end up
		' as the combo box texts whatever it does to the form's texts.
		Dim _URL As String = URL
		Dim _Scheme As String = Scheme

        UpdateUrlLabel()
        UrlComboBox.Focus()

        EditorCommon.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
		
		URL = _URL
		Scheme = _Scheme
		
		EditorCommon.Standard.mcControl.GetFormState2(Me, False, "", "2025", EditorCommon.PRODUCT_NAME, "")
    End Sub

    Private Sub SchemeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SchemeComboBox.SelectedIndexChanged
        UpdateUrlLabel()
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkBtn.Click

        Dim parsedUri As Uri = Nothing
        ' The label text is validated, not URL alone, so a value without a scheme fails as a
        ' relative URI.
        Dim uriString As String = Me.FullUrl

        If Not Uri.TryCreate(uriString, UriKind.Absolute, parsedUri) Then
            MessageBox.Show(Me, "Url n'est pas valide!")
            Return
        End If

        Dim strVal As String = My.Settings.LinkDialgURLs
        If strVal Is Nothing Then
			strVal = ""
        End If

        ' The URL is appended only if not already stored, e.g. "a.org" plus "b.org" gives "a.org",
        ' a line feed, then "b.org".
        If Array.IndexOf(strVal.Split(Nothing), URL) < 0 Then
            If strVal.Length > 0 Then
                strVal &= ControlChars.Lf
            End If

            strVal &= URL
        End If
		
		
        My.Settings.LinkDialgURLs = strVal
		My.Settings.Save()
		
        _accepted = True
        Close()
    End Sub

    Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBtn.Click
        _accepted = False
        Close()
    End Sub

    Private Sub UpdateUrlLabel()
        FullUrl = Scheme & URL
    End Sub

    Private Sub UrlComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UrlComboBox.SelectedIndexChanged

    End Sub
End Class

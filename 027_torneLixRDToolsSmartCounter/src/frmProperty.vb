''' <summary>
''' A dialog that builds one value string, either literal text or a tagged reference to a SolidWorks
''' custom property, an EPDM document property or an EPDM folder property. The caller sets Version
''' before the form loads, because Load fills the property list from a properties.txt file whose
''' folder is read from the SolidWorks registry key for that version. Each radio button handler
''' disables every input through EnableControls and then enables only its own. Apply stores the
''' result in Value and closes with OK, while Cancel leaves Value unchanged.
''' </summary>
Friend Class frmProperty
    Private _Value As String
    Private _Version As String

    Public ReadOnly Property Value() As String
        Get
            Return _Value
        End Get
    End Property

    ''' <summary>
    ''' Forms part of the registry key name, so it must be set before Load runs.
    ''' </summary>
    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(ByVal value As String)
            _Version = value
        End Set
    End Property
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmProperty_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub frmProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Remplir la liste des propriétés standards
            FillListProperties()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swfbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        ' On a modal form, setting DialogResult closes the dialog.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub swfbApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbApply.Click
        ' If no option is checked, _Value keeps whatever it held before, yet the dialog still
        ' returns OK.
        If (swfrbValue.Checked) Then
            _Value = swftbValue.Text
        ElseIf (swfrbProperty.Checked) Then
            ' For example, choosing "Description" gives "<SW:Description>".
            _Value = "<SW:" & swfcbProperty.Text & ">"
        ElseIf (swfrbRefDocProperty.Checked) Then
            _Value = "<EPDM:" & swfcbRefDocProperty.Text & ">"
        ElseIf (swfrbRefPDMFolderProperty.Checked) Then
            _Value = "<EPDMF:" & swfcbRefPDMFolderProperty.Text & ">"
        End If
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub swfrbValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbValue.CheckedChanged
        EnableControls()
        swftbValue.Enabled = True
    End Sub

    Private Sub swfrbProperty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbProperty.CheckedChanged
        EnableControls()
        swfcbProperty.Enabled = True
    End Sub

    Private Sub swfrbRefDocProperty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbRefDocProperty.CheckedChanged
        EnableControls()
        swfcbRefDocProperty.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets all four inputs to disabled so the CheckedChanged handlers can re-enable just the one
    ''' that matches their option.
    ''' </summary>
    Public Sub EnableControls()
        swftbValue.Enabled = False
        swfcbProperty.Enabled = False
        swfcbRefDocProperty.Enabled = False
        swfcbRefPDMFolderProperty.Enabled = False
    End Sub

    Private Sub FillListProperties()
        Try
            swfcbProperty.Items.Clear()
            ' An empty path means no file was found; File.Exists then returns False and the list
            ' stays empty.
            Dim _sPath As String = GetPropertiesPathName()
            If (System.IO.File.Exists(_sPath)) Then
                Dim _oStreamReader As New System.IO.StreamReader(_sPath)
                Dim _sLine As String = _oStreamReader.ReadToEnd()
                ' CRLF is turned into LF first so that splitting on LF leaves no stray CR on any
                ' item. A trailing newline adds an empty last item.
                swfcbProperty.Items.AddRange(_sLine.Replace(ControlChars.CrLf, ControlChars.Lf).Split(ControlChars.Lf))
                _oStreamReader.Close()
            End If
        Catch _Exc As Xml.XmlException
        End Try
    End Sub

    Public Function GetPropertiesPathName() As String
        Try
            Dim _sPath As String
            Try
                ' A missing key gives Nothing, which goes on to the previous version below. If
                ' that key is missing too, Path.Combine throws and the outer Catch returns an
                ' empty string.
                _sPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SolidWorks\SolidWorks " & Version & "\ExtReferences", "Custom Property Folders", ""))
                If _sPath Is Nothing Then Throw New InvalidOperationException()
            Catch
                ' Reached if the first read throws or finds no key. For example, Version "2021"
                ' retries with key "SolidWorks 2020". A non-numeric Version throws here and ends in
                ' the outer Catch.
                _sPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SolidWorks\SolidWorks " & (Int(Me.Version) - 1).ToString & "\ExtReferences", "Custom Property Folders", ""))
            End Try

            ' The file name is appended to the registry folder. The full path is returned only
            ' when that file exists, and an empty string otherwise.
            _sPath = System.IO.Path.Combine(_sPath, "properties.txt")
            If System.IO.File.Exists(_sPath) Then
                Return _sPath
            Else
                Return ""
            End If
        Catch _Exc As Exception
            ' Any failure, including a non-numeric Version or a missing key in both reads, ends
            ' here with an empty string.
            Return ""
        End Try
    End Function

    Private Sub swfrbRefPDMFolderProperty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbRefPDMFolderProperty.CheckedChanged
        EnableControls()
        swfcbRefPDMFolderProperty.Enabled = True
    End Sub
End Class

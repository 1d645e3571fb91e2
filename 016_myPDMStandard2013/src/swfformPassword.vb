''' <summary>
''' Summary of swfformPassword.
''' </summary>
Public Class swfformPassword

#Region "Declaration variables"
    ''' <summary>
    ''' Supplies settings, translations, decoding and error logging; set by the constructor and used
    ''' by every handler.
    ''' </summary>
    Private mcmyCAD As clmyCAD
    ''' <summary>
    ''' Version passed to GetXMLSetting when reading the stored password.
    ''' </summary>
    Private stLibraryVersion As String
#End Region

#Region "Constructeur"

    Public Sub New(ByVal stVersion As String, ByVal omyCAD As clmyCAD)
        MyBase.New()

        stLibraryVersion = stVersion
        mcmyCAD = omyCAD

        'Cet appel est requis par le concepteur.
        InitializeComponent()

        'L'initialisation se place après l'appel InitializeComponent()
    End Sub

#End Region

#Region "Controls"

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim stCurrentPass As String
        stCurrentPass = PasswordTextBox.Text
        ' The entry is compared with the stored setting after it passes through DecodingText with
        ' "OL"; a match closes the form with DialogResult.OK, which callers test.
        If stCurrentPass = mcmyCAD.DecodingText(mcmyCAD.GetXMLSetting("Settings", "swfTbPasswordTools.Text", "", stLibraryVersion, "myCADpassport", ""), "OL") Then
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            ShowMessage(mcmyCAD.Traduction("MsgPassword", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, "solteMex")
            ' On a mismatch the field is cleared and refocused so the user can retry without
            ' reopening the form.
            PasswordTextBox.Text = ""
            PasswordTextBox.Focus()
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfformPassword_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


    End Sub

#End Region

    Private Sub swfformPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        swflPassWord.Text = mcmyCAD.Traduction("swflPassWord.Text", "", "", "", "", "")
        Text = mcmyCAD.Traduction("swfformPassword.Text", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Drops the owner's TopMost while the box is open so it is not hidden behind the form, then
    ''' restores it; an empty title becomes the product name. If an exception comes before the box
    ''' is shown, the result is DialogResult.None.
    ''' </summary>
    Private Function ShowMessage(ByVal Text As String, ByVal Buttons As MessageBoxButtons, ByVal Icons As MessageBoxIcon, Optional ByVal oForm As Form = Nothing, Optional ByVal Title As String = "") As DialogResult
        Try
            Dim blTopMost As Boolean

            If oForm IsNot Nothing Then
                blTopMost = oForm.TopMost
                oForm.TopMost = False
            End If
            If Title = "" Then Title = Application.ProductName
            ShowMessage = MessageBox.Show(Text, Title, Buttons, Icons)
            If oForm IsNot Nothing Then oForm.TopMost = blTopMost
        Catch ex As Exception
            mcmyCAD.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

End Class

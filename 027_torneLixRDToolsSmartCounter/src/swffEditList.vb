''' <summary>
''' swffEditList
''' </summary>
Friend Class swffEditList

#Region "DECLARATIONS DES VARIABLES"

    ''' <summary>
    ''' Supplies translated texts by message key and the input box; it is assigned only by the
    ''' constructor, so every handler depends on it being passed in.
    ''' </summary>
    Dim oLib As ClLightLibrary

    ''' <summary>Séparateur de champs</summary>
    Public Property SeparatorList As String = ";"
#End Region

#Region "PROCEDURES EVENEMENTS"

    ''' <summary>
    ''' Setting DialogResult before closing lets the code that showed this form as a dialog tell
    ''' confirmation from cancellation.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "PROCEDURES EVENEMENTS"

    ''' <summary>
    ''' Loads a text file into the list box after asking for the separator; if the file text lacks
    ''' that separator, the user is warned and asked again.
    ''' </summary>
    Private Sub swftdbImport_Click(sender As Object, e As EventArgs) Handles swftdbImport.Click
        OpenFileDialog.Multiselect = False
        OpenFileDialog.FileName = ""
        OpenFileDialog.Filter = oLib.Traduction("msg001", "", "", "", "", "")
        If OpenFileDialog.ShowDialog = DialogResult.OK Then
            ' The parent's TopMost is read before the parent is sent back, so it can be restored
            ' once the input box closes.
            Dim TopMost As Boolean = Me.ParentForm IsNot Nothing AndAlso Me.ParentForm.TopMost
            If Me.ParentForm IsNot Nothing Then Me.ParentForm.SendToBack()
            Dim inputValue As String = oLib.InputBox(oLib.Traduction("msg002", "", "", "", "", ""), oLib.Traduction("msg002", "", "", "", "", ""), SeparatorList, Me)
            ' An empty answer keeps the previous separator.
            If inputValue <> "" Then SeparatorList = inputValue
            If Me.ParentForm IsNot Nothing Then Me.ParentForm.TopMost = TopMost

            ' The whole file replaces the box's text, and the reader is closed right after
            ' reading.
            Dim TextFile As IO.StreamReader = New IO.StreamReader(OpenFileDialog.FileName)
            swftbList.Text = TextFile.ReadToEnd()
            TextFile.Close()
            TextFile = Nothing
            If Not swftbList.Text.Contains(SeparatorList) Then
                MessageBox.Show(oLib.Traduction2("msg007", SeparatorList, "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK)
                ' Passing Nothing works because the handler uses neither argument; the new answer
                ' is only stored, and the text is not checked again.
                swftdbSeparator_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub swftdbSeparator_Click(sender As Object, e As EventArgs) Handles swftdbSeparator.Click
        ' Here the form's own TopMost is saved and restored, while the parent is only sent back.
        Dim TopMost As Boolean = Me.TopMost
        If Me.ParentForm IsNot Nothing Then Me.ParentForm.SendToBack()
        Dim inputValue As String = oLib.InputBox(oLib.Traduction("msg002", "", "", "", "", ""), oLib.Traduction("msg002", "", "", "", "", ""), SeparatorList, Me)
        If inputValue <> "" Then SeparatorList = inputValue
        Me.TopMost = TopMost
    End Sub


#End Region

    ''' <summary>
    ''' The separator passed in becomes the initial SeparatorList and the default offered in every
    ''' separator prompt.
    ''' </summary>
    Public Sub New(stSeparator As String, _oLib As ClLightLibrary)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        oLib = _oLib
        SeparatorList = stSeparator
    End Sub

    Private Sub swffEditList_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class

''' <summary>
''' Dialog that shows a template path and lets the user confirm or cancel. The constructor stores
''' the path, and Load copies it into a label and focuses the name text box. The OK and Cancel
''' buttons each set DialogResult and then close the form, so a ShowDialog call returns that result.
''' </summary>
Public Class swffTemplateName
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set only in the constructor, so Load always shows the path given at construction.
    ''' </summary>
    Private _sPathTemplate As String

    Sub New(sPathTemplate As String)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Effectuez vos initialisations.
        _sPathTemplate = sPathTemplate

    End Sub

    Private Sub swffTemplateName_Load(sender As Object, e As EventArgs) Handles Me.Load
        swflPathTemplate.Text = _sPathTemplate
        swftbNameTemplate.Focus()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles swfbOK.Click
        ' DialogResult is assigned before Close so the modal caller sees OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class

' Lists the names of the vault's variables in a combo box so the user can build a query in the
' text box, and closes with OK or Cancel as the dialog result. The Load handler reads the vault
' given to the second constructor. With the parameterless constructor the vault stays Nothing, and
' the resulting error is shown in a message box.
Imports EPDM.Interop.epdm
Public Class swffAddQuery
    Private edmVault As IEdmVault5

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swffAddQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim varEdmPos As IEdmPos5 = Nothing
            Dim objListItem As New ListViewItem
            Dim varVariable As IEdmVariable5
            ' The vault object is used as its variable-manager interface.
            Dim varVariableMgr As IEdmVariableMgr5 = edmVault

            varEdmPos = varVariableMgr.GetFirstVariablePosition()
            ' GetNextVariable moves the position forward, and the loop ends once it becomes null.
            Do While Not varEdmPos.IsNull
                varVariable = varVariableMgr.GetNextVariable(varEdmPos)
                swfcbVar.Items.Add(varVariable.Name)
            Loop
            swftbQuery.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Focus is set again here because a control cannot take focus while the form is still hidden
    ''' during Load.
    ''' </summary>
    Private Sub swffAddQuery_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        swftbQuery.Focus()
    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Public Sub New(ByVal _Vault As IEdmVault5)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        edmVault = _Vault
    End Sub
End Class

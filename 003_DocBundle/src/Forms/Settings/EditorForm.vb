' Hosts an HTML editor control in a dialog and passes its properties straight through to that
' editor, so callers set ParentView, Vault, HtmlContent and the two button flags before showing
' it. Apply copies the editor's HTML into ParentView and closes, while Cancel closes without
' writing anything back. Loading applies translations and restores the saved window state, and
' closing saves that state again.
Imports DocBundle.View
Imports _Shared.Standard

Namespace Forms.Settings
Public Class EditorForm
    Dim _ParentView As IView
    Public Property ParentView As IView
        Get
            Return _ParentView
        End Get
        Set(value As IView)
            _ParentView = value
        End Set
    End Property

    Public WriteOnly Property Vault As EPDM.Interop.epdm.IEdmVault5
        Set(value As EPDM.Interop.epdm.IEdmVault5)
            _Editor.Vault = value
        End Set
    End Property

    Public Property HtmlContent As String
        Get
            Return _Editor.Html
        End Get
        Set(value As String)
            ' The setter starts SetHtmlAsync without awaiting it.
            _Editor.SetHtmlAsync(value)
        End Set
    End Property

    Public Property PdmVars As Boolean
        Get
            Return _Editor.ShowAddPdmVarsButton
        End Get
        Set(value As Boolean)
            _Editor.ShowAddPdmVarsButton = value
        End Set
    End Property

    Public Property Redirect As Boolean
        Get
            Return _Editor.ShowRedirectToOriginalPageButton
        End Get
        Set(value As Boolean)
            _Editor.ShowRedirectToOriginalPageButton = value
        End Set
    End Property

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub ApplyButton_Click(sender As Object, e As EventArgs) Handles ApplyButton.Click
        ' ParentView must implement IPreviewView; if it doesn't, CType throws
        ' InvalidCastException, and if it is Nothing, the assignment throws
        ' NullReferenceException.
        CType(ParentView, IPreviewView).HtmlContent = Me.HtmlContent
        Me.Close()
    End Sub

    Private Sub EditorForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        _Shared.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        _Shared.Standard.mcControl.GetFormState3(Me, False, "", "", "", "", True)
        ' The save handler is registered here so that it is paired with the restore call above.
        AddHandler Me.FormClosed, Sub() _Shared.Standard.mcControl.SaveFormState2(Me, False, "", "", "", "")
    End Sub
End Class
End Namespace

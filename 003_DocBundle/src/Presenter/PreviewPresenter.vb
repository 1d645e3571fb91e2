' Shows a preview dialog in one of two modes, DoubleFiles or Intercalaire. The constructor sets
' translated headings whose keys start with a mode prefix, and DefineContent opens the editor.
' Apply copies the edited HTML, type, variables and word into the matching group of properties on
' the parent settings view before closing.
Imports DocBundle.Services
Imports DocBundle.View

Namespace Presenter
Public Class PreviewPresenter
    Inherits Presenter(Of IPreviewView, PreviewService)

    Public Sub New(view As IPreviewView, Optional forceLoadContext As Boolean = False)
        MyBase.New(view, forceLoadContext)
        ExtraTranslation()
    End Sub

    ''' <summary>
    ''' Heading keys are built as the prefix followed by PreviewForm.H1.Text, for example
    ''' DoubleFilesPreviewForm.H1.Text. An unknown mode throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub ExtraTranslation()
        Dim aPrefix As String
        Select Case _View.PreviwMode
            Case PreviwMode.DoubleFiles
                aPrefix = "DoubleFiles"
            Case PreviwMode.Intercalaire
                aPrefix = "Inercalaire"
            Case Else
                Throw New ArgumentOutOfRangeException("PreviwMode")
        End Select

        _View.H1 = _Shared.Standard.mcmyCAD.Traduction2($"{aPrefix}PreviewForm.H1.Text", "", "", "", "", "", "")
        _View.H2 = _Shared.Standard.mcmyCAD.Traduction2($"{aPrefix}PreviewForm.H2.Text", "", "", "", "", "", "")
    End Sub

    Public Overrides Sub DefineDelegates()

    End Sub

    Public Overrides Sub AddViewHandlers()
        AddHandler _View.Apply, AddressOf OnApply
        AddHandler _View.Cancel, AddressOf OnCancel
        AddHandler _View.DefineContent, AddressOf OnDefineContent
    End Sub

    Private Sub OnDefineContent(sender As Object, e As EventArgs)
        ' The second argument is true only in DoubleFiles mode.
        _View.ShowEditor(True, _View.PreviwMode = PreviwMode.DoubleFiles)
    End Sub


    Private Sub OnCancel(sender As Object, e As EventArgs)
        _View.CloseView()
    End Sub

    Private Sub OnApply(sender As Object, e As EventArgs)
        ' The parent must be an ISettingsView, or CType throws InvalidCastException. DoubleFiles
        ' results go to the Redirect properties and Intercalaire results go to the Intercalaire
        ' ones.
        Dim aSettingsView = CType(_View.ParentView, ISettingsView)
        Select Case _View.PreviwMode
            Case PreviwMode.DoubleFiles
                aSettingsView.RedirectHtmlContent = _View.HtmlContent
                aSettingsView.RedirectType = _View.IntercalaireType
                aSettingsView.RedirectVars = _View.IntercalaireVars
                aSettingsView.RedirectWord = _View.IntercalaireWord
            Case PreviwMode.Intercalaire
                aSettingsView.IntercalaireHtml = _View.HtmlContent
                aSettingsView.IntercalaireType = _View.IntercalaireType
                aSettingsView.IntercalaireVars = _View.IntercalaireVars
                aSettingsView.IntercalaireWord = _View.IntercalaireWord
            Case Else
                Throw New ArgumentOutOfRangeException("PreviwMode")
        End Select
        
        _View.CloseView()
    End Sub

    Public Overrides Sub RemoveViewHandlers()

    End Sub
End Class
End Namespace

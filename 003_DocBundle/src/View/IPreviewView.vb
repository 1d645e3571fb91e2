' View contract for preview settings: mode, two headings, HTML content and intercalaire type, word
' and variables. It raises DefineContent, Apply and Cancel, and offers ShowEditor and CloseView
' with a link to ParentView.
Imports DocBundle.Core

Namespace View
    Public Interface IPreviewView
        Inherits IView

        Property PreviwMode() As PreviwMode
        Property H1() As String
        Property H2() As String
        Property HtmlContent() As String
        Property IntercalaireType() As Integer
        Property IntercalaireWord() As String
        Property IntercalaireVars() As List(Of String)

        Event DefineContent As EventHandler
        Event Apply As EventHandler
        Event Cancel As EventHandler

        Sub CloseView()
        Property ParentView() As IView

        Sub ShowEditor(pdmVar As Boolean, redirect As Boolean)

    End Interface
End Namespace

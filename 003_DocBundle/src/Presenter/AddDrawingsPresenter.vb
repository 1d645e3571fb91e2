' Forwards each add-drawings view command to the matching service method. DefineDelegates builds
' the two delegates once. AddViewHandlers and RemoveViewHandlers reuse them, so removal detaches
' the same instances that were attached. The constructor passes False to the base presenter, then
' calls LoadView on the service.
Imports DocBundle.View
Imports DocBundle.Services
Namespace Presenter
Public Class AddDrawingsPresenter
    Inherits Presenter(Of IAddDrawingsView, AddDrawingsService)

    Dim _dAddSectionCmd As Action(Of String)
    Dim _dAddParentReferencesCmd As Action

    Public Sub New(view As IAddDrawingsView)
        MyBase.New(view, False)
        Me._Service.LoadView()
    End Sub

    ''' <summary>
    ''' The delegate fields are Nothing until DefineDelegates runs, so this must follow it.
    ''' </summary>
    Public Overrides Sub AddViewHandlers()
        AddHandler Me._View.AddSectionCmd, _dAddSectionCmd
        AddHandler Me._View.AddParentReferencesCmd, _dAddParentReferencesCmd
    End Sub

    Public Overrides Sub DefineDelegates()
        _dAddSectionCmd = New Action(Of String)(AddressOf OnAddSectionCmd)
        _dAddParentReferencesCmd = New Action(AddressOf OnAddParentReferencesCmd)
    End Sub

    Public Overrides Sub RemoveViewHandlers()
        RemoveHandler Me._View.AddSectionCmd, _dAddSectionCmd
        RemoveHandler Me._View.AddParentReferencesCmd, _dAddParentReferencesCmd
    End Sub

    Private Sub OnAddSectionCmd(sectionName As String)
        Me._Service.AddSection(sectionName)
    End Sub

    Private Sub OnAddParentReferencesCmd()
        Me._Service.AddParentReferences()
    End Sub

End Class
End Namespace

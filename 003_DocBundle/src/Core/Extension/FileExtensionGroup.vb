' Holds one file-dialog entry: a description and an ordered list of FileExtension values with no
' repeats. The constructor feeds each extension through AddExtension. WindowsFormFilter then
' renders the entry as "Description|*.A;*.B", using FileExtensionMgr.GetExtension for each
' pattern.
Imports System.ComponentModel
Imports DocBundle.Core.Extension

Namespace Core.Extension
  Public Class FileExtensionGroup

    Sub New(ByVal description As String, ByVal fileExtensions() As FileExtension)
      Me.Description = description

      For Each FormatLinked As FileExtension In fileExtensions
        AddExtension(FormatLinked)
      Next

    End Sub

#Region " Properties "

    Private _Extensions As List(Of FileExtension)
    Public Property Extensions() As List(Of FileExtension)
      Get
        Return Me._Extensions
      End Get

      Set(value As List(Of FileExtension))
        Me._Extensions = value
      End Set
    End Property

    Private _Description As String
    Public Property Description() As String
      Get
        Return Me._Description
      End Get

      Set(value As String)
        Me._Description = value
      End Set
    End Property

#End Region

#Region " Methods "

    Public ReadOnly Property WindowsFormFilter As String
      Get
        ' A group with no extensions renders as an empty string, not as a description with no
        ' patterns.
        If Extensions Is Nothing OrElse Extensions.Count <= 0 Then Return String.Empty
        Dim filter As String = Description + "|"
        Dim isFirst As Boolean = True

        For Each extension As FileExtension In Extensions
          ' Only the first pattern lacks a ";" before it, so {DWG, DXF} gives "*.DWG;*.DXF".
          filter += If(isFirst, "*" + FileExtensionMgr.GetExtension(extension), ";*" + FileExtensionMgr.GetExtension(extension))
          isFirst = False
        Next

        Return filter
      End Get
    End Property

    Public Sub AddExtension(ByVal format As FileExtension)
      ' The list is created on the first add. A new list cannot already hold the value, so the
      ' duplicate check is skipped in that case.
      If Extensions Is Nothing Then
        Extensions = New List(Of FileExtension)
      ElseIf Extensions.Any(Function(extension As FileExtension) extension = format) Then
        Return
      End If

      Extensions.Add(format)
    End Sub

#End Region
  End Class

End Namespace

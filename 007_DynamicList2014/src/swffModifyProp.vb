' A one-row editor form: it sizes itself to 21 pixels high at a width the caller supplies, and
' copies the combo box's chosen text into a list view subitem on each selection change. Callers
' should set both properties before showing it.
Imports System.Windows.Forms

Public Class swffModifyProp

    Private dbWidth As Integer
    Private lsvItem As ListViewItem.ListViewSubItem

    Public Property _dbWidth() As Object
        Get
            Return dbWidth
        End Get
        Set(ByVal value As Object)
            ' Load reads this width only once, so it must be assigned before the form is shown.
            dbWidth = value
        End Set
    End Property

    Public Property _lsvItem() As Object
        Get
            Return lsvItem
        End Get
        Set(ByVal value As Object)
            lsvItem = value
        End Set
    End Property

    Private Sub swffModifyProp_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            Me.Height = 21
            ' If no width was supplied, dbWidth is 0; any error in this block leaves the designer
            ' size.
            Me.Width = dbWidth
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' With no subitem assigned, a selection changes only the combo box itself.
        If lsvItem IsNot Nothing Then
            lsvItem.Text = ComboBox1.Text
        End If
    End Sub

End Class

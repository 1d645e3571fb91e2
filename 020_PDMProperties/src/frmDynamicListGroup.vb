Public Class frmDynamicListGroup

    ''' <summary>
    ''' Group names to offer. Stays Nothing when the parameterless constructor is used.
    ''' </summary>
    Private lstDynamicListGroupName As List(Of String)

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(_lstDynamicListGroup As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lstDynamicListGroupName = _lstDynamicListGroup

    End Sub

    Private Sub frmDynamicListGroup_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The list is read only once, at Load, so later changes to it are not shown. Nothing
        ' leaves the drop-down empty.
        If Me.lstDynamicListGroupName IsNot Nothing Then
            swfcbLstDynamicListGroup.Items.AddRange(lstDynamicListGroupName.ToArray())
        End If
    End Sub
    
End Class

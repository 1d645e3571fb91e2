Namespace myPDMTreeListView
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeListView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TreeListView))
        Me.swflvListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader01 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfilSpecifics = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'swflvListView
        '
        Me.swflvListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader01})
        Me.swflvListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swflvListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvListView.Location = New System.Drawing.Point(0, 0)
        Me.swflvListView.Name = "swflvListView"
        Me.swflvListView.Size = New System.Drawing.Size(919, 440)
        Me.swflvListView.StateImageList = Me.swfilSpecifics
        Me.swflvListView.TabIndex = 0
        Me.swflvListView.UseCompatibleStateImageBehavior = False
        Me.swflvListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader01
        '
        Me.ColumnHeader01.Text = "..."
        Me.ColumnHeader01.Width = 412
        '
        'swfilSpecifics
        '
        Me.swfilSpecifics.ImageStream = CType(resources.GetObject("swfilSpecifics.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilSpecifics.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilSpecifics.Images.SetKeyName(0, "Expand.ico")
        Me.swfilSpecifics.Images.SetKeyName(1, "Collapse.ico")
        Me.swfilSpecifics.Images.SetKeyName(2, "Blank.ico")
        '
        'TreeListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.swflvListView)
        Me.Name = "TreeListView"
        Me.Size = New System.Drawing.Size(919, 440)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swflvListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader01 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfilSpecifics As System.Windows.Forms.ImageList

End Class
End Namespace

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swfAddFormat
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swfAddFormat))
        Me.swflvExportFormats = New System.Windows.Forms.ListView()
        Me.chFormatsExport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chTypeDocExport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfcmsFormat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelectPart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectAssembly = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectDraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfilIcones16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swfcmsFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'swflvExportFormats
        '
        Me.swflvExportFormats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvExportFormats.BackColor = System.Drawing.Color.WhiteSmoke
        Me.swflvExportFormats.CheckBoxes = True
        Me.swflvExportFormats.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chFormatsExport, Me.chTypeDocExport})
        Me.swflvExportFormats.ContextMenuStrip = Me.swfcmsFormat
        Me.swflvExportFormats.FullRowSelect = True
        Me.swflvExportFormats.GridLines = True
        Me.swflvExportFormats.Location = New System.Drawing.Point(12, 32)
        Me.swflvExportFormats.Name = "swflvExportFormats"
        Me.swflvExportFormats.ShowItemToolTips = True
        Me.swflvExportFormats.Size = New System.Drawing.Size(616, 351)
        Me.swflvExportFormats.SmallImageList = Me.swfilIcones16x16
        Me.swflvExportFormats.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.swflvExportFormats.TabIndex = 15
        Me.swflvExportFormats.UseCompatibleStateImageBehavior = False
        Me.swflvExportFormats.View = System.Windows.Forms.View.Details
        '
        'chFormatsExport
        '
        Me.chFormatsExport.Text = "Format"
        Me.chFormatsExport.Width = 223
        '
        'chTypeDocExport
        '
        Me.chTypeDocExport.Text = "Type de document"
        Me.chTypeDocExport.Width = 269
        '
        'swfcmsFormat
        '
        Me.swfcmsFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeselectAll, Me.ToolStripSeparator3, Me.tsmiSelectPart, Me.tsmiSelectAssembly, Me.tsmiSelectDraw})
        Me.swfcmsFormat.Name = "swfcmsFormat"
        Me.swfcmsFormat.Size = New System.Drawing.Size(179, 98)
        '
        'tsmiDeselectAll
        '
        Me.tsmiDeselectAll.Name = "tsmiDeselectAll"
        Me.tsmiDeselectAll.Size = New System.Drawing.Size(178, 22)
        Me.tsmiDeselectAll.Text = "Tout déselectionner"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(175, 6)
        '
        'tsmiSelectPart
        '
        Me.tsmiSelectPart.Image = CType(resources.GetObject("tsmiSelectPart.Image"), System.Drawing.Image)
        Me.tsmiSelectPart.Name = "tsmiSelectPart"
        Me.tsmiSelectPart.Size = New System.Drawing.Size(178, 22)
        Me.tsmiSelectPart.Text = "Pièce"
        '
        'tsmiSelectAssembly
        '
        Me.tsmiSelectAssembly.Image = CType(resources.GetObject("tsmiSelectAssembly.Image"), System.Drawing.Image)
        Me.tsmiSelectAssembly.Name = "tsmiSelectAssembly"
        Me.tsmiSelectAssembly.Size = New System.Drawing.Size(178, 22)
        Me.tsmiSelectAssembly.Text = "Assemblage"
        '
        'tsmiSelectDraw
        '
        Me.tsmiSelectDraw.Image = CType(resources.GetObject("tsmiSelectDraw.Image"), System.Drawing.Image)
        Me.tsmiSelectDraw.Name = "tsmiSelectDraw"
        Me.tsmiSelectDraw.Size = New System.Drawing.Size(178, 22)
        Me.tsmiSelectDraw.Text = "Plan"
        '
        'swfilIcones16x16
        '
        Me.swfilIcones16x16.ImageStream = CType(resources.GetObject("swfilIcones16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcones16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcones16x16.Images.SetKeyName(0, "Temoin rouge.png")
        Me.swfilIcones16x16.Images.SetKeyName(1, "Temoin vert.png")
        Me.swfilIcones16x16.Images.SetKeyName(2, "")
        Me.swfilIcones16x16.Images.SetKeyName(3, "")
        Me.swfilIcones16x16.Images.SetKeyName(4, "")
        Me.swfilIcones16x16.Images.SetKeyName(5, "")
        Me.swfilIcones16x16.Images.SetKeyName(6, "")
        Me.swfilIcones16x16.Images.SetKeyName(7, "")
        Me.swfilIcones16x16.Images.SetKeyName(8, "")
        Me.swfilIcones16x16.Images.SetKeyName(9, "")
        Me.swfilIcones16x16.Images.SetKeyName(10, "")
        Me.swfilIcones16x16.Images.SetKeyName(11, "SolidWorks.gif")
        Me.swfilIcones16x16.Images.SetKeyName(12, "Key0.png")
        Me.swfilIcones16x16.Images.SetKeyName(13, "Key1.png")
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.Location = New System.Drawing.Point(446, 408)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(88, 26)
        Me.swfbOk.TabIndex = 98
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(540, 408)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 97
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(616, 21)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Cocher le/les formats d'export que vous souhaitez réaliser:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(12, 387)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(616, 17)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "Au clique droit vous pouvez spéficier le type de document sur lequel on réalise l'" & _
    "export ( Piece, Assemblage, Mise en plan)"
        '
        'swfAddFormat
        '
        Me.AcceptButton = Me.swfbOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 441)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swfbOk)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swflvExportFormats)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(636, 398)
        Me.Name = "swfAddFormat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "swfAddFormat"
        Me.swfcmsFormat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swflvExportFormats As System.Windows.Forms.ListView
    Friend WithEvents chFormatsExport As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTypeDocExport As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfbOk As System.Windows.Forms.Button
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfilIcones16x16 As ImageList
    Friend WithEvents swfcmsFormat As ContextMenuStrip
    Friend WithEvents tsmiDeselectAll As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsmiSelectPart As ToolStripMenuItem
    Friend WithEvents tsmiSelectAssembly As ToolStripMenuItem
    Friend WithEvents tsmiSelectDraw As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class

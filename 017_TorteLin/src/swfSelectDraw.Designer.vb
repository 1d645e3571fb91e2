<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swfSelectDraw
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swfSelectDraw))
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("nvhjh")
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.swfbAll = New System.Windows.Forms.Button()
        Me.swfupplan = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflvDraw = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.swfupplan.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Drawing.ico")
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(596, 169)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.swfbCancel.TabIndex = 47
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.Location = New System.Drawing.Point(490, 169)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(100, 26)
        Me.swfbOk.TabIndex = 47
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'swfbAll
        '
        Me.swfbAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAll.Location = New System.Drawing.Point(384, 169)
        Me.swfbAll.Name = "swfbAll"
        Me.swfbAll.Size = New System.Drawing.Size(100, 26)
        Me.swfbAll.TabIndex = 48
        Me.swfbAll.Text = "Toutes"
        Me.swfbAll.UseVisualStyleBackColor = True
        '
        'swfupplan
        '
        Me.swfupplan.AlwaysRefresh = True
        Me.swfupplan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swfupplan.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupplan.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupplan.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupplan.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupplan.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupplan.BorderWidht = 1
        Me.swfupplan.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.interne
        Me.swfupplan.Controls.Add(Me.swflvDraw)
        Me.swfupplan.Controls.Add(Me.Label7)
        Me.swfupplan.Expand = True
        Me.swfupplan.ExpandHight = 200
        Me.swfupplan.ForeColor = System.Drawing.Color.Black
        Me.swfupplan.Location = New System.Drawing.Point(12, 12)
        Me.swfupplan.Name = "swfupplan"
        Me.swfupplan.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.rounded
        Me.swfupplan.ShowHighlight = False
        Me.swfupplan.Size = New System.Drawing.Size(684, 151)
        Me.swfupplan.StepLine = 15
        Me.swfupplan.TabIndex = 36
        Me.swfupplan.Text = "Choix de la ou les mises en plan à ouvrir"
        Me.swfupplan.Title = "Choix de la ou les mises en plan à ouvrir"
        Me.swfupplan.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfupplan.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swflvDraw
        '
        Me.swflvDraw.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvDraw.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.swflvDraw.FullRowSelect = True
        Me.swflvDraw.HideSelection = False
        Me.swflvDraw.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem11, ListViewItem12})
        Me.swflvDraw.Location = New System.Drawing.Point(7, 34)
        Me.swflvDraw.Name = "swflvDraw"
        Me.swflvDraw.Size = New System.Drawing.Size(665, 108)
        Me.swflvDraw.SmallImageList = Me.ImageList
        Me.swflvDraw.TabIndex = 47
        Me.swflvDraw.UseCompatibleStateImageBehavior = False
        Me.swflvDraw.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 103
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 150
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 46
        '
        'swfSelectDraw
        '
        Me.AcceptButton = Me.swfbOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(708, 205)
        Me.Controls.Add(Me.swfbAll)
        Me.Controls.Add(Me.swfbOk)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfupplan)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swfSelectDraw"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AdvancedBOM"
        Me.TopMost = True
        Me.swfupplan.ResumeLayout(False)
        Me.swfupplan.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swfupplan As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents swflvDraw As System.Windows.Forms.ListView
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfbOk As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfbAll As Button
End Class

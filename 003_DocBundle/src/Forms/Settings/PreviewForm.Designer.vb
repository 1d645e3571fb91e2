Namespace Forms.Settings
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PreviewForm
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PreviewForm))
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.spOptions = New System.Windows.Forms.SplitContainer()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swupOptionsVar = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ListViewVar = New System.Windows.Forms.ListView()
        Me.ColumnHeaderDEST = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderSRC = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftsbAddVar = New System.Windows.Forms.ToolStripButton()
        Me.swftsbDeleteVar = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbPathmodel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfbBrowse = New System.Windows.Forms.Button()
        Me.swftxtWordDoc = New System.Windows.Forms.TextBox()
        Me.swfrbWord = New System.Windows.Forms.RadioButton()
        Me.UserPanelH2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbHTML = New System.Windows.Forms.RadioButton()
        Me.DefineButton = New System.Windows.Forms.Button()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.swflInfo = New System.Windows.Forms.Label()
        CType(Me.spOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spOptions.Panel1.SuspendLayout()
        Me.spOptions.Panel2.SuspendLayout()
        Me.spOptions.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.swupOptionsVar.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.UserPanelH2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(700, 348)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(88, 26)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = "Annuler"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Location = New System.Drawing.Point(606, 348)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(88, 26)
        Me.ApplyButton.TabIndex = 2
        Me.ApplyButton.Text = "Appliquer"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'spOptions
        '
        Me.spOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spOptions.Location = New System.Drawing.Point(12, 12)
        Me.spOptions.Name = "spOptions"
        Me.spOptions.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spOptions.Panel1
        '
        Me.spOptions.Panel1.Controls.Add(Me.UserPanel1)
        '
        'spOptions.Panel2
        '
        Me.spOptions.Panel2.Controls.Add(Me.UserPanelH2)
        Me.spOptions.Size = New System.Drawing.Size(776, 330)
        Me.spOptions.SplitterDistance = 271
        Me.spOptions.TabIndex = 3
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = False
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.UserPanel1.Controls.Add(Me.swupOptionsVar)
        Me.UserPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanel1.Controls.Add(Me.swfrbWord)
        Me.UserPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Version2
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(776, 271)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 1
        Me.UserPanel1.Title = ""
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swupOptionsVar
        '
        Me.swupOptionsVar.AlwaysRefresh = True
        Me.swupOptionsVar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swupOptionsVar.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsVar.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsVar.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swupOptionsVar.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swupOptionsVar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swupOptionsVar.BorderWidht = 1
        Me.swupOptionsVar.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.swupOptionsVar.Controls.Add(Me.swflInfo)
        Me.swupOptionsVar.Controls.Add(Me.ListViewVar)
        Me.swupOptionsVar.Controls.Add(Me.ToolStrip1)
        Me.swupOptionsVar.Expand = True
        Me.swupOptionsVar.ExpandHight = 200
        Me.swupOptionsVar.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsVar.Location = New System.Drawing.Point(3, 66)
        Me.swupOptionsVar.Name = "swupOptionsVar"
        Me.swupOptionsVar.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.VsNetStyle
        Me.swupOptionsVar.ShowHighlight = True
        Me.swupOptionsVar.Size = New System.Drawing.Size(770, 202)
        Me.swupOptionsVar.StepLine = 5
        Me.swupOptionsVar.TabIndex = 96
        Me.swupOptionsVar.Text = "Variables à mettre à jour dans la carte de données"
        Me.swupOptionsVar.Title = "Variables à mettre à jour dans la carte de données"
        Me.swupOptionsVar.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swupOptionsVar.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'ListViewVar
        '
        Me.ListViewVar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewVar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderDEST, Me.ColumnHeaderSRC})
        Me.ListViewVar.FullRowSelect = True
        Me.ListViewVar.HideSelection = False
        Me.ListViewVar.Location = New System.Drawing.Point(24, 47)
        Me.ListViewVar.Name = "ListViewVar"
        Me.ListViewVar.Size = New System.Drawing.Size(739, 121)
        Me.ListViewVar.SmallImageList = Me.ImageList1
        Me.ListViewVar.TabIndex = 0
        Me.ListViewVar.UseCompatibleStateImageBehavior = False
        Me.ListViewVar.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderDEST
        '
        Me.ColumnHeaderDEST.Text = "Nom Variable"
        Me.ColumnHeaderDEST.Width = 161
        '
        'ColumnHeaderSRC
        '
        Me.ColumnHeaderSRC.Text = "Valeur"
        Me.ColumnHeaderSRC.Width = 440
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Var.png")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbAddVar, Me.swftsbDeleteVar})
        Me.ToolStrip1.Location = New System.Drawing.Point(24, 23)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(58, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftsbAddVar
        '
        Me.swftsbAddVar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAddVar.Image = CType(resources.GetObject("swftsbAddVar.Image"), System.Drawing.Image)
        Me.swftsbAddVar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAddVar.Name = "swftsbAddVar"
        Me.swftsbAddVar.Size = New System.Drawing.Size(23, 22)
        Me.swftsbAddVar.Text = "ToolStripButton1"
        '
        'swftsbDeleteVar
        '
        Me.swftsbDeleteVar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbDeleteVar.Enabled = False
        Me.swftsbDeleteVar.Image = CType(resources.GetObject("swftsbDeleteVar.Image"), System.Drawing.Image)
        Me.swftsbDeleteVar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbDeleteVar.Name = "swftsbDeleteVar"
        Me.swftsbDeleteVar.Size = New System.Drawing.Size(23, 22)
        Me.swftsbDeleteVar.Text = "ToolStripButton2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbPathmodel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(770, 33)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'lbPathmodel
        '
        Me.lbPathmodel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbPathmodel.AutoSize = True
        Me.lbPathmodel.Location = New System.Drawing.Point(3, 10)
        Me.lbPathmodel.Name = "lbPathmodel"
        Me.lbPathmodel.Size = New System.Drawing.Size(158, 13)
        Me.lbPathmodel.TabIndex = 0
        Me.lbPathmodel.Text = "Emplacement du modèle Word :"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.swfbBrowse)
        Me.Panel1.Controls.Add(Me.swftxtWordDoc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(164, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(606, 33)
        Me.Panel1.TabIndex = 1
        '
        'swfbBrowse
        '
        Me.swfbBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbBrowse.Location = New System.Drawing.Point(570, 3)
        Me.swfbBrowse.Name = "swfbBrowse"
        Me.swfbBrowse.Size = New System.Drawing.Size(33, 26)
        Me.swfbBrowse.TabIndex = 1
        Me.swfbBrowse.Text = "..."
        Me.swfbBrowse.UseVisualStyleBackColor = True
        '
        'swftxtWordDoc
        '
        Me.swftxtWordDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtWordDoc.Location = New System.Drawing.Point(3, 7)
        Me.swftxtWordDoc.Name = "swftxtWordDoc"
        Me.swftxtWordDoc.ReadOnly = True
        Me.swftxtWordDoc.Size = New System.Drawing.Size(561, 20)
        Me.swftxtWordDoc.TabIndex = 0
        '
        'swfrbWord
        '
        Me.swfrbWord.AutoSize = True
        Me.swfrbWord.BackColor = System.Drawing.Color.Transparent
        Me.swfrbWord.Font = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        Me.swfrbWord.Location = New System.Drawing.Point(29, 1)
        Me.swfrbWord.Name = "swfrbWord"
        Me.swfrbWord.Size = New System.Drawing.Size(268, 23)
        Me.swfrbWord.TabIndex = 4
        Me.swfrbWord.TabStop = True
        Me.swfrbWord.Text = "Modèle de page au format Word"
        Me.swfrbWord.UseVisualStyleBackColor = False
        '
        'UserPanelH2
        '
        Me.UserPanelH2.AlwaysRefresh = False
        Me.UserPanelH2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanelH2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelH2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanelH2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanelH2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanelH2.BorderWidht = 1
        Me.UserPanelH2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.UserPanelH2.Controls.Add(Me.swfrbHTML)
        Me.UserPanelH2.Controls.Add(Me.DefineButton)
        Me.UserPanelH2.Controls.Add(Me.WebBrowser)
        Me.UserPanelH2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UserPanelH2.Expand = True
        Me.UserPanelH2.ExpandHight = 200
        Me.UserPanelH2.Location = New System.Drawing.Point(0, 0)
        Me.UserPanelH2.Name = "UserPanelH2"
        Me.UserPanelH2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Version2
        Me.UserPanelH2.ShowHighlight = False
        Me.UserPanelH2.Size = New System.Drawing.Size(776, 200)
        Me.UserPanelH2.StepLine = 15
        Me.UserPanelH2.TabIndex = 0
        Me.UserPanelH2.Title = ""
        Me.UserPanelH2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanelH2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfrbHTML
        '
        Me.swfrbHTML.AutoSize = True
        Me.swfrbHTML.BackColor = System.Drawing.Color.Transparent
        Me.swfrbHTML.Font = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        Me.swfrbHTML.Location = New System.Drawing.Point(29, 2)
        Me.swfrbHTML.Name = "swfrbHTML"
        Me.swfrbHTML.Size = New System.Drawing.Size(269, 23)
        Me.swfrbHTML.TabIndex = 5
        Me.swfrbHTML.TabStop = True
        Me.swfrbHTML.Text = "Modèle de page au format HTML"
        Me.swfrbHTML.UseVisualStyleBackColor = False
        '
        'DefineButton
        '
        Me.DefineButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DefineButton.Image = CType(resources.GetObject("DefineButton.Image"), System.Drawing.Image)
        Me.DefineButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DefineButton.Location = New System.Drawing.Point(671, 28)
        Me.DefineButton.Name = "DefineButton"
        Me.DefineButton.Size = New System.Drawing.Size(80, 26)
        Me.DefineButton.TabIndex = 1
        Me.DefineButton.Text = "Définition"
        Me.DefineButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DefineButton.UseVisualStyleBackColor = True
        '
        'WebBrowser
        '
        Me.WebBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser.Location = New System.Drawing.Point(3, 28)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(770, 169)
        Me.WebBrowser.TabIndex = 0
        '
        'swflInfo
        '
        Me.swflInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflInfo.AutoSize = True
        Me.swflInfo.Location = New System.Drawing.Point(23, 171)
        Me.swflInfo.Name = "swflInfo"
        Me.swflInfo.Size = New System.Drawing.Size(495, 26)
        Me.swflInfo.TabIndex = 0
        Me.swflInfo.Text = "Pour chaque document de la liasse, on va valoriser les variables du fichier Word" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Les valeur seront" &
    " calculées avec les valeurs de chaque fichier PDM insérer dans la liasse documenta" &
    "ire" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PreviewForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(800, 386)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.spOptions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(816, 339)
        Me.Name = "PreviewForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestion des doublons"
        Me.spOptions.Panel1.ResumeLayout(False)
        Me.spOptions.Panel2.ResumeLayout(False)
        CType(Me.spOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spOptions.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.swupOptionsVar.ResumeLayout(False)
        Me.swupOptionsVar.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.UserPanelH2.ResumeLayout(False)
        Me.UserPanelH2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UserPanelH2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents DefineButton As System.Windows.Forms.Button
    Friend WithEvents swfrbHTML As System.Windows.Forms.RadioButton
    Friend WithEvents spOptions As System.Windows.Forms.SplitContainer
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbWord As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbPathmodel As System.Windows.Forms.Label
    Friend WithEvents swupOptionsVar As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents ListViewVar As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderDEST As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderSRC As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsbAddVar As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbDeleteVar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swfbBrowse As System.Windows.Forms.Button
    Friend WithEvents swftxtWordDoc As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents swflInfo As System.Windows.Forms.Label
End Class
End Namespace

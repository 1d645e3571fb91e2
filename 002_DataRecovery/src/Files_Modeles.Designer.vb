<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Files_Modeles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Files_Modeles))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.upFilesTemplate = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbColumnTemplate = New System.Windows.Forms.TextBox()
        Me.swflColumnNameOfTemplate = New System.Windows.Forms.Label()
        Me.swflvTemplates = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.swftsAddModel = New System.Windows.Forms.ToolStripButton()
        Me.swftsDeleteModel = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.upFilesTemplate.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.swftsIco.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(613, 231)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(214, 32)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(110, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'upFilesTemplate
        '
        Me.upFilesTemplate.AlwaysRefresh = True
        Me.upFilesTemplate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upFilesTemplate.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upFilesTemplate.BackColorTitle = System.Drawing.Color.Empty
        Me.upFilesTemplate.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upFilesTemplate.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upFilesTemplate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upFilesTemplate.BorderWidht = 1
        Me.upFilesTemplate.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title
        Me.upFilesTemplate.Controls.Add(Me.TableLayoutPanel10)
        Me.upFilesTemplate.Controls.Add(Me.swflvTemplates)
        Me.upFilesTemplate.Controls.Add(Me.swftsIco)
        Me.upFilesTemplate.Expand = True
        Me.upFilesTemplate.ExpandHight = 172
        Me.upFilesTemplate.Location = New System.Drawing.Point(8, 12)
        Me.upFilesTemplate.Name = "upFilesTemplate"
        Me.upFilesTemplate.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.PanelWhithTitleAndEdge
        Me.upFilesTemplate.ShowHighlight = False
        Me.upFilesTemplate.Size = New System.Drawing.Size(815, 201)
        Me.upFilesTemplate.StepLine = 15
        Me.upFilesTemplate.TabIndex = 41
        Me.upFilesTemplate.Text = "Définition des modèles"
        Me.upFilesTemplate.Title = "Définition des modèles"
        Me.upFilesTemplate.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.upFilesTemplate.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.swfcbColumnTemplate, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.swflColumnNameOfTemplate, 0, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(4, 30)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(781, 27)
        Me.TableLayoutPanel10.TabIndex = 39
        '
        'swfcbColumnTemplate
        '
        Me.swfcbColumnTemplate.Location = New System.Drawing.Point(258, 3)
        Me.swfcbColumnTemplate.Name = "swfcbColumnTemplate"
        Me.swfcbColumnTemplate.Size = New System.Drawing.Size(217, 20)
        Me.swfcbColumnTemplate.TabIndex = 8
        '
        'swflColumnNameOfTemplate
        '
        Me.swflColumnNameOfTemplate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflColumnNameOfTemplate.AutoSize = True
        Me.swflColumnNameOfTemplate.Location = New System.Drawing.Point(3, 7)
        Me.swflColumnNameOfTemplate.Name = "swflColumnNameOfTemplate"
        Me.swflColumnNameOfTemplate.Size = New System.Drawing.Size(249, 13)
        Me.swflColumnNameOfTemplate.TabIndex = 33
        Me.swflColumnNameOfTemplate.Text = "Nom de la colonne contenant le nom des modèles :"
        '
        'swflvTemplates
        '
        Me.swflvTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvTemplates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader1, Me.ColumnHeader3})
        Me.swflvTemplates.FullRowSelect = True
        Me.swflvTemplates.GridLines = True
        Me.swflvTemplates.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvTemplates.HideSelection = False
        Me.swflvTemplates.Location = New System.Drawing.Point(4, 83)
        Me.swflvTemplates.MultiSelect = False
        Me.swflvTemplates.Name = "swflvTemplates"
        Me.swflvTemplates.Size = New System.Drawing.Size(781, 106)
        Me.swflvTemplates.TabIndex = 37
        Me.swflvTemplates.UseCompatibleStateImageBehavior = False
        Me.swflvTemplates.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Extension"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Chemin du modèle"
        Me.ColumnHeader1.Width = 390
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Nom du modèle"
        Me.ColumnHeader3.Width = 110
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAddModel, Me.swftsDeleteModel})
        Me.swftsIco.Location = New System.Drawing.Point(4, 58)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(58, 25)
        Me.swftsIco.TabIndex = 38
        Me.swftsIco.Text = "ToolStrip1"
        '
        'swftsAddModel
        '
        Me.swftsAddModel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddModel.Image = CType(resources.GetObject("swftsAddModel.Image"), System.Drawing.Image)
        Me.swftsAddModel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddModel.Name = "swftsAddModel"
        Me.swftsAddModel.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddModel.Text = "ToolStripButton1"
        Me.swftsAddModel.ToolTipText = "Ajouter un modèle"
        '
        'swftsDeleteModel
        '
        Me.swftsDeleteModel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsDeleteModel.Enabled = False
        Me.swftsDeleteModel.Image = CType(resources.GetObject("swftsDeleteModel.Image"), System.Drawing.Image)
        Me.swftsDeleteModel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsDeleteModel.Name = "swftsDeleteModel"
        Me.swftsDeleteModel.Size = New System.Drawing.Size(23, 22)
        Me.swftsDeleteModel.Text = "ToolStripButton1"
        Me.swftsDeleteModel.ToolTipText = "Supprimer modèle"
        '
        'Files_Modeles
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(839, 275)
        Me.Controls.Add(Me.upFilesTemplate)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Files_Modeles"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DataRecovery"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.upFilesTemplate.ResumeLayout(False)
        Me.upFilesTemplate.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents upFilesTemplate As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfcbColumnTemplate As System.Windows.Forms.TextBox
    Friend WithEvents swflColumnNameOfTemplate As System.Windows.Forms.Label
    Friend WithEvents swflvTemplates As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsAddModel As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsDeleteModel As System.Windows.Forms.ToolStripButton

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTaskPDMReport
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTaskPDMReport))
        Me.PDMReport_UserPanel_ExitFiles = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PDMReport_swfNuDKeep = New System.Windows.Forms.NumericUpDown()
        Me.PDMReport_swfrbKeep = New System.Windows.Forms.RadioButton()
        Me.PDMReport_swfrbCrush = New System.Windows.Forms.RadioButton()
        Me.PDMReport_swftsIco_Task = New System.Windows.Forms.ToolStrip()
        Me.PDMReport_swftsOptions_Task = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMReport_Label8 = New System.Windows.Forms.Label()
        Me.PDMReport_Label9 = New System.Windows.Forms.Label()
        Me.UcConcatFileName001 = New myPDMStandard2013.ucConcatFileName()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.swftbPathExitFiles = New System.Windows.Forms.TextBox()
        Me.swfbSelectPathExitFiles = New System.Windows.Forms.Button()
        Me.PDMReport_swfrbCSV = New System.Windows.Forms.RadioButton()
        Me.PDMReport_swfrbExcel = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMReport_Label3 = New System.Windows.Forms.Label()
        Me.swfcbModeleExcelTask = New System.Windows.Forms.ComboBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.swupTaskPDMReport = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflInfoSQL = New System.Windows.Forms.Label()
        Me.UcAddQuery21 = New PDMReport.ucAddQuery2()
        Me.PDMReport_UserPanel_ExitFiles.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PDMReport_swfNuDKeep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PDMReport_swftsIco_Task.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.swupTaskPDMReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'PDMReport_UserPanel_ExitFiles
        '
        Me.PDMReport_UserPanel_ExitFiles.AlwaysRefresh = True
        Me.PDMReport_UserPanel_ExitFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_UserPanel_ExitFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMReport_UserPanel_ExitFiles.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMReport_UserPanel_ExitFiles.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMReport_UserPanel_ExitFiles.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMReport_UserPanel_ExitFiles.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMReport_UserPanel_ExitFiles.BorderWidht = 1
        Me.PDMReport_UserPanel_ExitFiles.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.GradientHorizontal
        Me.PDMReport_UserPanel_ExitFiles.Controls.Add(Me.Panel1)
        Me.PDMReport_UserPanel_ExitFiles.Controls.Add(Me.PDMReport_swftsIco_Task)
        Me.PDMReport_UserPanel_ExitFiles.Controls.Add(Me.TableLayoutPanel7)
        Me.PDMReport_UserPanel_ExitFiles.Controls.Add(Me.PDMReport_swfrbCSV)
        Me.PDMReport_UserPanel_ExitFiles.Controls.Add(Me.PDMReport_swfrbExcel)
        Me.PDMReport_UserPanel_ExitFiles.Controls.Add(Me.TableLayoutPanel8)
        Me.PDMReport_UserPanel_ExitFiles.Expand = True
        Me.PDMReport_UserPanel_ExitFiles.ExpandHight = 200
        Me.PDMReport_UserPanel_ExitFiles.ForeColor = System.Drawing.Color.Black
        Me.PDMReport_UserPanel_ExitFiles.Location = New System.Drawing.Point(3, 54)
        Me.PDMReport_UserPanel_ExitFiles.Name = "PDMReport_UserPanel_ExitFiles"
        Me.PDMReport_UserPanel_ExitFiles.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Panel
        Me.PDMReport_UserPanel_ExitFiles.ShowHighlight = False
        Me.PDMReport_UserPanel_ExitFiles.Size = New System.Drawing.Size(536, 208)
        Me.PDMReport_UserPanel_ExitFiles.StepLine = 15
        Me.PDMReport_UserPanel_ExitFiles.TabIndex = 7
        Me.PDMReport_UserPanel_ExitFiles.Text = "Fichiers de sortie"
        Me.PDMReport_UserPanel_ExitFiles.Title = "Fichiers de sortie"
        Me.PDMReport_UserPanel_ExitFiles.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PDMReport_UserPanel_ExitFiles.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.PDMReport_swfNuDKeep)
        Me.Panel1.Controls.Add(Me.PDMReport_swfrbKeep)
        Me.Panel1.Controls.Add(Me.PDMReport_swfrbCrush)
        Me.Panel1.Location = New System.Drawing.Point(24, 153)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(507, 52)
        Me.Panel1.TabIndex = 30
        '
        'PDMReport_swfNuDKeep
        '
        Me.PDMReport_swfNuDKeep.Location = New System.Drawing.Point(200, 29)
        Me.PDMReport_swfNuDKeep.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.PDMReport_swfNuDKeep.Name = "PDMReport_swfNuDKeep"
        Me.PDMReport_swfNuDKeep.Size = New System.Drawing.Size(49, 20)
        Me.PDMReport_swfNuDKeep.TabIndex = 2
        Me.PDMReport_swfNuDKeep.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'PDMReport_swfrbKeep
        '
        Me.PDMReport_swfrbKeep.AutoSize = True
        Me.PDMReport_swfrbKeep.Location = New System.Drawing.Point(6, 30)
        Me.PDMReport_swfrbKeep.Name = "PDMReport_swfrbKeep"
        Me.PDMReport_swfrbKeep.Size = New System.Drawing.Size(187, 17)
        Me.PDMReport_swfrbKeep.TabIndex = 1
        Me.PDMReport_swfrbKeep.Text = "Conserver les N derniers rapports :"
        Me.PDMReport_swfrbKeep.UseVisualStyleBackColor = True
        '
        'PDMReport_swfrbCrush
        '
        Me.PDMReport_swfrbCrush.AutoSize = True
        Me.PDMReport_swfrbCrush.Checked = True
        Me.PDMReport_swfrbCrush.Location = New System.Drawing.Point(6, 6)
        Me.PDMReport_swfrbCrush.Name = "PDMReport_swfrbCrush"
        Me.PDMReport_swfrbCrush.Size = New System.Drawing.Size(108, 17)
        Me.PDMReport_swfrbCrush.TabIndex = 0
        Me.PDMReport_swfrbCrush.TabStop = True
        Me.PDMReport_swfrbCrush.Text = "Ecraser le rapport"
        Me.PDMReport_swfrbCrush.UseVisualStyleBackColor = True
        '
        'PDMReport_swftsIco_Task
        '
        Me.PDMReport_swftsIco_Task.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swftsIco_Task.Dock = System.Windows.Forms.DockStyle.None
        Me.PDMReport_swftsIco_Task.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PDMReport_swftsOptions_Task})
        Me.PDMReport_swftsIco_Task.Location = New System.Drawing.Point(496, 4)
        Me.PDMReport_swftsIco_Task.Name = "PDMReport_swftsIco_Task"
        Me.PDMReport_swftsIco_Task.Size = New System.Drawing.Size(35, 25)
        Me.PDMReport_swftsIco_Task.TabIndex = 29
        Me.PDMReport_swftsIco_Task.Text = "ToolStrip1"
        '
        'PDMReport_swftsOptions_Task
        '
        Me.PDMReport_swftsOptions_Task.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMReport_swftsOptions_Task.Image = CType(resources.GetObject("PDMReport_swftsOptions_Task.Image"), System.Drawing.Image)
        Me.PDMReport_swftsOptions_Task.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMReport_swftsOptions_Task.Name = "PDMReport_swftsOptions_Task"
        Me.PDMReport_swftsOptions_Task.Size = New System.Drawing.Size(23, 22)
        Me.PDMReport_swftsOptions_Task.Text = "ToolStripButton1"
        Me.PDMReport_swftsOptions_Task.ToolTipText = "Options"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.PDMReport_Label8, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.PDMReport_Label9, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.UcConcatFileName001, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(24, 82)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 3
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(507, 65)
        Me.TableLayoutPanel7.TabIndex = 24
        '
        'PDMReport_Label8
        '
        Me.PDMReport_Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label8.AutoSize = True
        Me.PDMReport_Label8.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_Label8.Name = "PDMReport_Label8"
        Me.PDMReport_Label8.Size = New System.Drawing.Size(74, 13)
        Me.PDMReport_Label8.TabIndex = 18
        Me.PDMReport_Label8.Text = "Emplacement:"
        '
        'PDMReport_Label9
        '
        Me.PDMReport_Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label9.AutoSize = True
        Me.PDMReport_Label9.Location = New System.Drawing.Point(3, 38)
        Me.PDMReport_Label9.Name = "PDMReport_Label9"
        Me.PDMReport_Label9.Size = New System.Drawing.Size(88, 13)
        Me.PDMReport_Label9.TabIndex = 19
        Me.PDMReport_Label9.Text = "Nom des fichiers:"
        '
        'UcConcatFileName001
        '
        Me.UcConcatFileName001.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName001.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.Variable
        Me.UcConcatFileName001.Location = New System.Drawing.Point(97, 33)
        Me.UcConcatFileName001.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName001.mcShowFirstSonVar = False
        Me.UcConcatFileName001.mcShowFixValue = False
        Me.UcConcatFileName001.mcShowListCounter = False
        Me.UcConcatFileName001.mcShowPDMVar = False
        Me.UcConcatFileName001.mcShowPDMVarFolder = False
        Me.UcConcatFileName001.mcShowSysVar = False
        Me.UcConcatFileName001.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName001.Name = "UcConcatFileName001"
        Me.UcConcatFileName001.ShowAddNewFileExtension = False
        Me.UcConcatFileName001.ShowConfiguration = False
        Me.UcConcatFileName001.ShowLayer = False
        Me.UcConcatFileName001.Size = New System.Drawing.Size(407, 28)
        Me.UcConcatFileName001.TabIndex = 17
        Me.UcConcatFileName001.TextValue = ""
        Me.UcConcatFileName001.TextValueWithIDCounter = ""
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.swftbPathExitFiles)
        Me.Panel3.Controls.Add(Me.swfbSelectPathExitFiles)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(94, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(413, 30)
        Me.Panel3.TabIndex = 20
        '
        'swftbPathExitFiles
        '
        Me.swftbPathExitFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPathExitFiles.Location = New System.Drawing.Point(4, 5)
        Me.swftbPathExitFiles.Name = "swftbPathExitFiles"
        Me.swftbPathExitFiles.Size = New System.Drawing.Size(362, 20)
        Me.swftbPathExitFiles.TabIndex = 0
        '
        'swfbSelectPathExitFiles
        '
        Me.swfbSelectPathExitFiles.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.swfbSelectPathExitFiles.Location = New System.Drawing.Point(373, 1)
        Me.swfbSelectPathExitFiles.Name = "swfbSelectPathExitFiles"
        Me.swfbSelectPathExitFiles.Size = New System.Drawing.Size(33, 26)
        Me.swfbSelectPathExitFiles.TabIndex = 3
        Me.swfbSelectPathExitFiles.Text = "..."
        Me.swfbSelectPathExitFiles.UseVisualStyleBackColor = True
        '
        'PDMReport_swfrbCSV
        '
        Me.PDMReport_swfrbCSV.AutoSize = True
        Me.PDMReport_swfrbCSV.Location = New System.Drawing.Point(28, 58)
        Me.PDMReport_swfrbCSV.Name = "PDMReport_swfrbCSV"
        Me.PDMReport_swfrbCSV.Size = New System.Drawing.Size(46, 17)
        Me.PDMReport_swfrbCSV.TabIndex = 21
        Me.PDMReport_swfrbCSV.Text = "CSV"
        Me.PDMReport_swfrbCSV.UseVisualStyleBackColor = True
        '
        'PDMReport_swfrbExcel
        '
        Me.PDMReport_swfrbExcel.AutoSize = True
        Me.PDMReport_swfrbExcel.Checked = True
        Me.PDMReport_swfrbExcel.Location = New System.Drawing.Point(28, 34)
        Me.PDMReport_swfrbExcel.Name = "PDMReport_swfrbExcel"
        Me.PDMReport_swfrbExcel.Size = New System.Drawing.Size(51, 17)
        Me.PDMReport_swfrbExcel.TabIndex = 20
        Me.PDMReport_swfrbExcel.TabStop = True
        Me.PDMReport_swfrbExcel.Text = "Excel"
        Me.PDMReport_swfrbExcel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.PDMReport_Label3, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.swfcbModeleExcelTask, 1, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(96, 29)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(423, 29)
        Me.TableLayoutPanel8.TabIndex = 25
        '
        'PDMReport_Label3
        '
        Me.PDMReport_Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label3.AutoSize = True
        Me.PDMReport_Label3.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_Label3.Name = "PDMReport_Label3"
        Me.PDMReport_Label3.Size = New System.Drawing.Size(117, 13)
        Me.PDMReport_Label3.TabIndex = 23
        Me.PDMReport_Label3.Text = "Choix du modèle Excel:"
        '
        'swfcbModeleExcelTask
        '
        Me.swfcbModeleExcelTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbModeleExcelTask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbModeleExcelTask.FormattingEnabled = True
        Me.swfcbModeleExcelTask.Location = New System.Drawing.Point(126, 4)
        Me.swfcbModeleExcelTask.Name = "swfcbModeleExcelTask"
        Me.swfcbModeleExcelTask.Size = New System.Drawing.Size(294, 21)
        Me.swfcbModeleExcelTask.TabIndex = 22
        '
        'swupTaskPDMReport
        '
        Me.swupTaskPDMReport.AlwaysRefresh = True
        Me.swupTaskPDMReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swupTaskPDMReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupTaskPDMReport.BackColorTitle = System.Drawing.Color.Empty
        Me.swupTaskPDMReport.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swupTaskPDMReport.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swupTaskPDMReport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swupTaskPDMReport.BorderWidht = 1
        Me.swupTaskPDMReport.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.GradientHorizontal
        Me.swupTaskPDMReport.Controls.Add(Me.swflInfoSQL)
        Me.swupTaskPDMReport.Controls.Add(Me.UcAddQuery21)
        Me.swupTaskPDMReport.Controls.Add(Me.PDMReport_UserPanel_ExitFiles)
        Me.swupTaskPDMReport.Expand = True
        Me.swupTaskPDMReport.ExpandHight = 200
        Me.swupTaskPDMReport.ForeColor = System.Drawing.Color.Black
        Me.swupTaskPDMReport.Location = New System.Drawing.Point(3, 3)
        Me.swupTaskPDMReport.Name = "swupTaskPDMReport"
        Me.swupTaskPDMReport.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swupTaskPDMReport.ShowHighlight = False
        Me.swupTaskPDMReport.Size = New System.Drawing.Size(542, 629)
        Me.swupTaskPDMReport.StepLine = 15
        Me.swupTaskPDMReport.TabIndex = 95
        Me.swupTaskPDMReport.Text = "Paramétrage"
        Me.swupTaskPDMReport.Title = "Paramétrage"
        Me.swupTaskPDMReport.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swupTaskPDMReport.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swflInfoSQL
        '
        Me.swflInfoSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflInfoSQL.AutoSize = True
        Me.swflInfoSQL.Location = New System.Drawing.Point(57, 34)
        Me.swflInfoSQL.Name = "swflInfoSQL"
        Me.swflInfoSQL.Size = New System.Drawing.Size(422, 13)
        Me.swflInfoSQL.TabIndex = 9
        Me.swflInfoSQL.Text = "Cet outil nécessite une connexion SQL (Définie dans les options générales myPDMto" & _
    "ols)"
        '
        'UcAddQuery21
        '
        Me.UcAddQuery21.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcAddQuery21.AutoScroll = True
        Me.UcAddQuery21.BackColor = System.Drawing.SystemColors.Window
        Me.UcAddQuery21.Location = New System.Drawing.Point(3, 268)
        Me.UcAddQuery21.Name = "UcAddQuery21"
        Me.UcAddQuery21.Size = New System.Drawing.Size(536, 358)
        Me.UcAddQuery21.TabIndex = 8
        '
        'ucTaskPDMReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.swupTaskPDMReport)
        Me.Name = "ucTaskPDMReport"
        Me.Size = New System.Drawing.Size(548, 635)
        Me.PDMReport_UserPanel_ExitFiles.ResumeLayout(False)
        Me.PDMReport_UserPanel_ExitFiles.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PDMReport_swfNuDKeep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PDMReport_swftsIco_Task.ResumeLayout(False)
        Me.PDMReport_swftsIco_Task.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.swupTaskPDMReport.ResumeLayout(False)
        Me.swupTaskPDMReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PDMReport_UserPanel_ExitFiles As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents PDMReport_Label8 As Label
    Friend WithEvents PDMReport_Label9 As Label
    Friend WithEvents UcConcatFileName001 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents Panel3 As Panel
    Friend WithEvents swftbPathExitFiles As TextBox
    Friend WithEvents swfbSelectPathExitFiles As Button
    Friend WithEvents PDMReport_swfrbCSV As RadioButton
    Friend WithEvents PDMReport_swfrbExcel As RadioButton
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents PDMReport_Label3 As Label
    Friend WithEvents swfcbModeleExcelTask As ComboBox
    Friend WithEvents PDMReport_swftsIco_Task As ToolStrip
    Friend WithEvents PDMReport_swftsOptions_Task As ToolStripButton
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents swupTaskPDMReport As myPDMStandard2013.myPDMPanel.UserPanel
    Public WithEvents UcAddQuery21 As ucAddQuery2
    Friend WithEvents swflInfoSQL As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PDMReport_swfNuDKeep As NumericUpDown
    Friend WithEvents PDMReport_swfrbKeep As RadioButton
    Friend WithEvents PDMReport_swfrbCrush As RadioButton
End Class

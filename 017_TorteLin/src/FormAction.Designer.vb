<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAction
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAction))
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.UserControlTitle1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.upName = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflName = New System.Windows.Forms.Label()
        Me.swftbName = New System.Windows.Forms.TextBox()
        Me.swfcbConditionCheck = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.UcConcatFileNameEqual = New myPDMStandard2013.ucConcatFileName()
        Me.UcConcatFileNameIf = New myPDMStandard2013.ucConcatFileName()
        Me.swfcbEqual = New System.Windows.Forms.ComboBox()
        Me.ucDocPublicationOptions = New DocPublication_2014.DocPublication.ucDocPublicationOptions()
        Me.ucOptionRevisionTable = New RevisionTable_2014.RevisionTable.ucOptionRevisionTable()
        Me.UcPublishOptions = New Publish.Controls.ucPublishOptions()
        Me.ucPDMRebuild = New TorteLin.PDMRebuild.ucPDMRebuild()
        Me.UcStartTask = New TorteLin.ucStartTask()
        Me.ActIntegration = New TorteLin.ucsolteMex()
        Me.UcTaskProperties1 = New TorteLin.TaskProperties.ucTaskProperties()
        Me.upStamp = New TorteLin.ucStampPDF()
        Me.upCopyFiles = New TorteLin.ucCopyFiles()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.upName.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(823, 65)
        Me.ElementHost1.TabIndex = 83
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.UserControlTitle1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(630, 717)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(193, 36)
        Me.TableLayoutPanel1.TabIndex = 86
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(100, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'upName
        '
        Me.upName.AlwaysRefresh = True
        Me.upName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upName.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upName.BackColorTitle = System.Drawing.Color.Empty
        Me.upName.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upName.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upName.BorderWidht = 1
        Me.upName.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.upName.Controls.Add(Me.TableLayoutPanel2)
        Me.upName.Expand = True
        Me.upName.ExpandHight = 200
        Me.upName.ForeColor = System.Drawing.Color.Black
        Me.upName.Location = New System.Drawing.Point(12, 64)
        Me.upName.Name = "upName"
        Me.upName.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RoundBorder
        Me.upName.ShowHighlight = False
        Me.upName.Size = New System.Drawing.Size(804, 91)
        Me.upName.StepLine = 15
        Me.upName.TabIndex = 87
        Me.upName.Text = "Nom de l'action"
        Me.upName.Title = "Nom de l'action"
        Me.upName.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upName.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swflName, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbConditionCheck, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 28)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(789, 60)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'swflName
        '
        Me.swflName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflName.AutoSize = True
        Me.swflName.Location = New System.Drawing.Point(3, 8)
        Me.swflName.Name = "swflName"
        Me.swflName.Size = New System.Drawing.Size(86, 13)
        Me.swflName.TabIndex = 1
        Me.swflName.Text = "Nom de l'action :"
        '
        'swftbName
        '
        Me.swftbName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbName.Location = New System.Drawing.Point(95, 5)
        Me.swftbName.Name = "swftbName"
        Me.swftbName.Size = New System.Drawing.Size(691, 20)
        Me.swftbName.TabIndex = 2
        '
        'swfcbConditionCheck
        '
        Me.swfcbConditionCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbConditionCheck.AutoSize = True
        Me.swfcbConditionCheck.Location = New System.Drawing.Point(3, 36)
        Me.swfcbConditionCheck.Name = "swfcbConditionCheck"
        Me.swfcbConditionCheck.Size = New System.Drawing.Size(85, 17)
        Me.swfcbConditionCheck.TabIndex = 3
        Me.swfcbConditionCheck.Text = "Condition: Si"
        Me.swfcbConditionCheck.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.UcConcatFileNameEqual, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.UcConcatFileNameIf, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbEqual, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(92, 30)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(697, 30)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'UcConcatFileNameEqual
        '
        Me.UcConcatFileNameEqual.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileNameEqual.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.Unchecked
        Me.UcConcatFileNameEqual.Location = New System.Drawing.Point(395, 3)
        Me.UcConcatFileNameEqual.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileNameEqual.mcShowFirstSonVar = False
        Me.UcConcatFileNameEqual.mcShowFixValue = False
        Me.UcConcatFileNameEqual.mcShowListCounter = False
        Me.UcConcatFileNameEqual.mcShowPDMVar = False
        Me.UcConcatFileNameEqual.mcShowPDMVarFolder = False
        Me.UcConcatFileNameEqual.mcShowSysVar = False
        Me.UcConcatFileNameEqual.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNameEqual.Name = "UcConcatFileNameEqual"
        Me.UcConcatFileNameEqual.ShowAddNewFileExtension = False
        Me.UcConcatFileNameEqual.ShowConfiguration = False
        Me.UcConcatFileNameEqual.ShowLayer = False
        Me.UcConcatFileNameEqual.Size = New System.Drawing.Size(299, 28)
        Me.UcConcatFileNameEqual.TabIndex = 2
        Me.UcConcatFileNameEqual.TextValue = ""
        Me.UcConcatFileNameEqual.TextValueWithIDCounter = ""
        '
        'UcConcatFileNameIf
        '
        Me.UcConcatFileNameIf.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileNameIf.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.Unchecked
        Me.UcConcatFileNameIf.Location = New System.Drawing.Point(3, 3)
        Me.UcConcatFileNameIf.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileNameIf.mcShowFirstSonVar = False
        Me.UcConcatFileNameIf.mcShowFixValue = False
        Me.UcConcatFileNameIf.mcShowListCounter = False
        Me.UcConcatFileNameIf.mcShowPDMVar = False
        Me.UcConcatFileNameIf.mcShowPDMVarFolder = False
        Me.UcConcatFileNameIf.mcShowSysVar = False
        Me.UcConcatFileNameIf.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNameIf.Name = "UcConcatFileNameIf"
        Me.UcConcatFileNameIf.ShowAddNewFileExtension = False
        Me.UcConcatFileNameIf.ShowConfiguration = False
        Me.UcConcatFileNameIf.ShowLayer = False
        Me.UcConcatFileNameIf.Size = New System.Drawing.Size(298, 28)
        Me.UcConcatFileNameIf.TabIndex = 0
        Me.UcConcatFileNameIf.TextValue = ""
        Me.UcConcatFileNameIf.TextValueWithIDCounter = ""
        '
        'swfcbEqual
        '
        Me.swfcbEqual.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbEqual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbEqual.DropDownWidth = 100
        Me.swfcbEqual.FormattingEnabled = True
        Me.swfcbEqual.Location = New System.Drawing.Point(307, 4)
        Me.swfcbEqual.Name = "swfcbEqual"
        Me.swfcbEqual.Size = New System.Drawing.Size(82, 21)
        Me.swfcbEqual.TabIndex = 1
        '
        'ucDocPublicationOptions
        '
        Me.ucDocPublicationOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucDocPublicationOptions.AutoScroll = True
        Me.ucDocPublicationOptions.DocBundle = False
        Me.ucDocPublicationOptions.Location = New System.Drawing.Point(12, 159)
        Me.ucDocPublicationOptions.Name = "ucDocPublicationOptions"
        Me.ucDocPublicationOptions.PathAddins = Nothing
        Me.ucDocPublicationOptions.Size = New System.Drawing.Size(804, 552)
        Me.ucDocPublicationOptions.TabIndex = 85
        Me.ucDocPublicationOptions.Tag = "No translation"
        Me.ucDocPublicationOptions.TaskAction = False
        '
        'ucOptionRevisionTable
        '
        Me.ucOptionRevisionTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucOptionRevisionTable.Location = New System.Drawing.Point(12, 159)
        Me.ucOptionRevisionTable.MinimumSize = New System.Drawing.Size(619, 553)
        Me.ucOptionRevisionTable.Name = "ucOptionRevisionTable"
        Me.ucOptionRevisionTable.Size = New System.Drawing.Size(809, 553)
        Me.ucOptionRevisionTable.TabIndex = 84
        Me.ucOptionRevisionTable.Tag = "No translation"
        Me.ucOptionRevisionTable.TaskAction = False
        Me.ucOptionRevisionTable.Visible = False
        '
        'UcPublishOptions
        '
        Me.UcPublishOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcPublishOptions.Location = New System.Drawing.Point(12, 159)
        Me.UcPublishOptions.Name = "UcPublishOptions"
        Me.UcPublishOptions.Size = New System.Drawing.Size(804, 553)
        Me.UcPublishOptions.TabIndex = 95
        Me.UcPublishOptions.Tag = "No translation"
        Me.UcPublishOptions.Visible = False
        '
        'ucPDMRebuild
        '
        Me.ucPDMRebuild.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucPDMRebuild.Location = New System.Drawing.Point(12, 159)
        Me.ucPDMRebuild.Name = "ucPDMRebuild"
        Me.ucPDMRebuild.Size = New System.Drawing.Size(804, 552)
        Me.ucPDMRebuild.TabIndex = 91
        Me.ucPDMRebuild.Visible = False
        '
        'UcStartTask
        '
        Me.UcStartTask.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcStartTask.Location = New System.Drawing.Point(12, 159)
        Me.UcStartTask.Name = "UcStartTask"
        Me.UcStartTask.Size = New System.Drawing.Size(806, 106)
        Me.UcStartTask.TabIndex = 93
        Me.UcStartTask.vault = Nothing
        '
        'ActIntegration
        '
        Me.ActIntegration.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActIntegration.Location = New System.Drawing.Point(12, 159)
        Me.ActIntegration.MCTOptions = Nothing
        Me.ActIntegration.Name = "ActIntegration"
        Me.ActIntegration.Size = New System.Drawing.Size(809, 555)
        Me.ActIntegration.TabIndex = 89
        Me.ActIntegration.Visible = False
        '
        'UcTaskProperties1
        '
        Me.UcTaskProperties1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTaskProperties1.FreeVariableOnly = False
        Me.UcTaskProperties1.Location = New System.Drawing.Point(12, 159)
        Me.UcTaskProperties1.MinimumSize = New System.Drawing.Size(0, 300)
        Me.UcTaskProperties1.Name = "UcTaskProperties1"
        Me.UcTaskProperties1.Size = New System.Drawing.Size(804, 557)
        Me.UcTaskProperties1.TabIndex = 88
        Me.UcTaskProperties1.Tag = "No translation"
        '
        'upStamp
        '
        Me.upStamp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upStamp.FindPDF = False
        Me.upStamp.Location = New System.Drawing.Point(12, 159)
        Me.upStamp.Name = "upStamp"
        Me.upStamp.Size = New System.Drawing.Size(808, 557)
        Me.upStamp.TabIndex = 92
        Me.upStamp.vault = Nothing
        '
        'upCopyFiles
        '
        Me.upCopyFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upCopyFiles.Location = New System.Drawing.Point(12, 159)
        Me.upCopyFiles.Name = "upCopyFiles"
        Me.upCopyFiles.Size = New System.Drawing.Size(804, 553)
        Me.upCopyFiles.TabIndex = 94
        Me.upCopyFiles.vault = Nothing
        '
        'FormAction
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(823, 755)
        Me.Controls.Add(Me.upName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.ucPDMRebuild)
        Me.Controls.Add(Me.UcStartTask)
        Me.Controls.Add(Me.ActIntegration)
        Me.Controls.Add(Me.UcTaskProperties1)
        Me.Controls.Add(Me.ucDocPublicationOptions)
        Me.Controls.Add(Me.ucOptionRevisionTable)
        Me.Controls.Add(Me.upStamp)
        Me.Controls.Add(Me.upCopyFiles)
        Me.Controls.Add(Me.UcPublishOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(730, 765)
        Me.Name = "FormAction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormAction"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.upName.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ElementHost1 As Windows.Forms.Integration.ElementHost
    Friend WithEvents ucOptionRevisionTable As RevisionTable_2014.RevisionTable.ucOptionRevisionTable
    Friend WithEvents ucDocPublicationOptions As DocPublication_2014.DocPublication.ucDocPublicationOptions
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend UserControlTitle1 As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents upName As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents swflName As Windows.Forms.Label
    Friend WithEvents swftbName As Windows.Forms.TextBox
    Friend WithEvents UcTaskProperties1 As TaskProperties.ucTaskProperties
    Friend WithEvents ActIntegration As ucsolteMex
    Friend WithEvents ucPDMRebuild As PDMRebuild.ucPDMRebuild
    Friend WithEvents upStamp As ucStampPDF
    Friend WithEvents UcStartTask As ucStartTask
    Friend WithEvents upCopyFiles As ucCopyFiles
    Friend WithEvents swfcbConditionCheck As Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As Windows.Forms.TableLayoutPanel
    Friend WithEvents UcConcatFileNameEqual As myPDMStandard2013.ucConcatFileName
    Friend WithEvents UcConcatFileNameIf As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfcbEqual As Windows.Forms.ComboBox
    Friend WithEvents UcPublishOptions As Publish.Controls.ucPublishOptions
End Class

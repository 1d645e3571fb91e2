<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDocPrintOptions
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDocPrintOptions))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ckbMenu = New System.Windows.Forms.CheckBox()
        Me.swupOptionsPDM = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.txtCmdMenu = New System.Windows.Forms.TextBox()
        Me.swupOptionsPrinter = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbLastVersion = New System.Windows.Forms.RadioButton()
        Me.swfrbRefVersion = New System.Windows.Forms.RadioButton()
        Me.UserPanelDocType = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbSolidWorks = New System.Windows.Forms.CheckBox()
        Me.swfcbWord = New System.Windows.Forms.CheckBox()
        Me.swfcbExcel = New System.Windows.Forms.CheckBox()
        Me.swfOptionsSW = New System.Windows.Forms.Button()
        Me.swfOptionsWord = New System.Windows.Forms.Button()
        Me.swfOptionsExcel = New System.Windows.Forms.Button()
        Me.swupOptionsPDM.SuspendLayout()
        Me.swupOptionsPrinter.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.UserPanelDocType.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ckbMenu
        '
        Me.ckbMenu.AutoSize = True
        Me.ckbMenu.Location = New System.Drawing.Point(12, 39)
        Me.ckbMenu.Name = "ckbMenu"
        Me.ckbMenu.Size = New System.Drawing.Size(177, 17)
        Me.ckbMenu.TabIndex = 20
        Me.ckbMenu.Text = "Ajouter dans le menu contextuel"
        Me.ToolTip.SetToolTip(Me.ckbMenu, "Le menu sera visible uniquement aux utilisateurs et groupes autorisés dans la pag" &
        "e ""Autorisation d'accès"" de cette assistant, de même pour l'exécution de la tâche" &
        "." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.ckbMenu.UseVisualStyleBackColor = True
        '
        'swupOptionsPDM
        '
        Me.swupOptionsPDM.AlwaysRefresh = True
        Me.swupOptionsPDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsPDM.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsPDM.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swupOptionsPDM.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swupOptionsPDM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swupOptionsPDM.BorderWidht = 1
        Me.swupOptionsPDM.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue_Light
        Me.swupOptionsPDM.Controls.Add(Me.txtCmdMenu)
        Me.swupOptionsPDM.Controls.Add(Me.ckbMenu)
        Me.swupOptionsPDM.Expand = True
        Me.swupOptionsPDM.ExpandHight = 200
        Me.swupOptionsPDM.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsPDM.Location = New System.Drawing.Point(3, 3)
        Me.swupOptionsPDM.Name = "swupOptionsPDM"
        Me.swupOptionsPDM.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Tab
        Me.swupOptionsPDM.ShowHighlight = False
        Me.swupOptionsPDM.Size = New System.Drawing.Size(586, 71)
        Me.swupOptionsPDM.StepLine = 15
        Me.swupOptionsPDM.TabIndex = 94
        Me.swupOptionsPDM.Text = "Options PDM"
        Me.swupOptionsPDM.Title = "Options PDM"
        Me.swupOptionsPDM.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swupOptionsPDM.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'txtCmdMenu
        '
        Me.txtCmdMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCmdMenu.Location = New System.Drawing.Point(204, 37)
        Me.txtCmdMenu.Name = "txtCmdMenu"
        Me.txtCmdMenu.Size = New System.Drawing.Size(336, 20)
        Me.txtCmdMenu.TabIndex = 80
        '
        'swupOptionsPrinter
        '
        Me.swupOptionsPrinter.AlwaysRefresh = True
        Me.swupOptionsPrinter.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsPrinter.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsPrinter.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swupOptionsPrinter.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swupOptionsPrinter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swupOptionsPrinter.BorderWidht = 1
        Me.swupOptionsPrinter.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue_Light
        Me.swupOptionsPrinter.Controls.Add(Me.UserPanel1)
        Me.swupOptionsPrinter.Controls.Add(Me.UserPanelDocType)
        Me.swupOptionsPrinter.Expand = True
        Me.swupOptionsPrinter.ExpandHight = 200
        Me.swupOptionsPrinter.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsPrinter.Location = New System.Drawing.Point(3, 80)
        Me.swupOptionsPrinter.Name = "swupOptionsPrinter"
        Me.swupOptionsPrinter.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Tab
        Me.swupOptionsPrinter.ShowHighlight = False
        Me.swupOptionsPrinter.Size = New System.Drawing.Size(586, 173)
        Me.swupOptionsPrinter.StepLine = 15
        Me.swupOptionsPrinter.TabIndex = 92
        Me.swupOptionsPrinter.Text = "Options d'impression"
        Me.swupOptionsPrinter.Title = "Options d'impression"
        Me.swupOptionsPrinter.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swupOptionsPrinter.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue_Light
        Me.UserPanel1.Controls.Add(Me.swfrbLastVersion)
        Me.UserPanel1.Controls.Add(Me.swfrbRefVersion)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(3, 93)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(575, 72)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 94
        Me.UserPanel1.Text = "Références du fichier source"
        Me.UserPanel1.Title = "Références du fichier source"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfrbLastVersion
        '
        Me.swfrbLastVersion.AutoSize = True
        Me.swfrbLastVersion.Location = New System.Drawing.Point(39, 26)
        Me.swfrbLastVersion.Name = "swfrbLastVersion"
        Me.swfrbLastVersion.Size = New System.Drawing.Size(254, 17)
        Me.swfrbLastVersion.TabIndex = 81
        Me.swfrbLastVersion.TabStop = True
        Me.swfrbLastVersion.Text = "Utiliser la dernière version des fichiers référencés"
        Me.swfrbLastVersion.UseVisualStyleBackColor = True
        '
        'swfrbRefVersion
        '
        Me.swfrbRefVersion.AutoSize = True
        Me.swfrbRefVersion.Location = New System.Drawing.Point(39, 49)
        Me.swfrbRefVersion.Name = "swfrbRefVersion"
        Me.swfrbRefVersion.Size = New System.Drawing.Size(364, 17)
        Me.swfrbRefVersion.TabIndex = 81
        Me.swfrbRefVersion.TabStop = True
        Me.swfrbRefVersion.Text = "Utiliser la version référencée des fichiers référencés (""tel que constrruit"")"
        Me.swfrbRefVersion.UseVisualStyleBackColor = True
        '
        'UserPanelDocType
        '
        Me.UserPanelDocType.AlwaysRefresh = True
        Me.UserPanelDocType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanelDocType.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanelDocType.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelDocType.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanelDocType.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanelDocType.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanelDocType.BorderWidht = 1
        Me.UserPanelDocType.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue_Light
        Me.UserPanelDocType.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanelDocType.Expand = True
        Me.UserPanelDocType.ExpandHight = 200
        Me.UserPanelDocType.ForeColor = System.Drawing.Color.Black
        Me.UserPanelDocType.Location = New System.Drawing.Point(3, 30)
        Me.UserPanelDocType.Name = "UserPanelDocType"
        Me.UserPanelDocType.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.UserPanelDocType.ShowHighlight = False
        Me.UserPanelDocType.Size = New System.Drawing.Size(575, 57)
        Me.UserPanelDocType.StepLine = 15
        Me.UserPanelDocType.TabIndex = 92
        Me.UserPanelDocType.Text = "Type de document"
        Me.UserPanelDocType.Title = "Type de document"
        Me.UserPanelDocType.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanelDocType.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 496.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbSolidWorks, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbWord, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbExcel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swfOptionsSW, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfOptionsWord, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swfOptionsExcel, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(28, 23)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 42.04546!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 31.81818!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(544, 91)
        Me.TableLayoutPanel1.TabIndex = 94
        '
        'swfcbSolidWorks
        '
        Me.swfcbSolidWorks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbSolidWorks.AutoSize = True
        Me.swfcbSolidWorks.Location = New System.Drawing.Point(3, 10)
        Me.swfcbSolidWorks.Name = "swfcbSolidWorks"
        Me.swfcbSolidWorks.Size = New System.Drawing.Size(80, 17)
        Me.swfcbSolidWorks.TabIndex = 93
        Me.swfcbSolidWorks.Text = "SolidWorks"
        Me.swfcbSolidWorks.UseVisualStyleBackColor = True
        '
        'swfcbWord
        '
        Me.swfcbWord.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbWord.AutoSize = True
        Me.swfcbWord.Location = New System.Drawing.Point(3, 44)
        Me.swfcbWord.Name = "swfcbWord"
        Me.swfcbWord.Size = New System.Drawing.Size(98, 17)
        Me.swfcbWord.TabIndex = 93
        Me.swfcbWord.Text = "Microsoft Word"
        Me.swfcbWord.UseVisualStyleBackColor = True
        '
        'swfcbExcel
        '
        Me.swfcbExcel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbExcel.AutoSize = True
        Me.swfcbExcel.Location = New System.Drawing.Point(3, 70)
        Me.swfcbExcel.Name = "swfcbExcel"
        Me.swfcbExcel.Size = New System.Drawing.Size(98, 17)
        Me.swfcbExcel.TabIndex = 93
        Me.swfcbExcel.Text = "Microsoft Excel"
        Me.swfcbExcel.UseVisualStyleBackColor = True
        '
        'swfOptionsSW
        '
        Me.swfOptionsSW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfOptionsSW.Image = CType(resources.GetObject("swfOptionsSW.Image"), System.Drawing.Image)
        Me.swfOptionsSW.Location = New System.Drawing.Point(499, 6)
        Me.swfOptionsSW.Name = "swfOptionsSW"
        Me.swfOptionsSW.Size = New System.Drawing.Size(33, 26)
        Me.swfOptionsSW.TabIndex = 0
        Me.swfOptionsSW.UseVisualStyleBackColor = True
        '
        'swfOptionsWord
        '
        Me.swfOptionsWord.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfOptionsWord.Image = CType(resources.GetObject("swfOptionsWord.Image"), System.Drawing.Image)
        Me.swfOptionsWord.Location = New System.Drawing.Point(499, 41)
        Me.swfOptionsWord.Name = "swfOptionsWord"
        Me.swfOptionsWord.Size = New System.Drawing.Size(33, 23)
        Me.swfOptionsWord.TabIndex = 0
        Me.swfOptionsWord.UseVisualStyleBackColor = True
        '
        'swfOptionsExcel
        '
        Me.swfOptionsExcel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfOptionsExcel.Image = CType(resources.GetObject("swfOptionsExcel.Image"), System.Drawing.Image)
        Me.swfOptionsExcel.Location = New System.Drawing.Point(499, 70)
        Me.swfOptionsExcel.Name = "swfOptionsExcel"
        Me.swfOptionsExcel.Size = New System.Drawing.Size(33, 18)
        Me.swfOptionsExcel.TabIndex = 0
        Me.swfOptionsExcel.UseVisualStyleBackColor = True
        '
        'ucDocPrintOptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.swupOptionsPDM)
        Me.Controls.Add(Me.swupOptionsPrinter)
        Me.Name = "ucDocPrintOptions"
        Me.Size = New System.Drawing.Size(589, 340)
        Me.swupOptionsPDM.ResumeLayout(False)
        Me.swupOptionsPDM.PerformLayout()
        Me.swupOptionsPrinter.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.UserPanelDocType.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swupOptionsPrinter As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanelDocType As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swupOptionsPDM As myPDMStandard2013.myPDMPanel.UserPanel
    Public WithEvents ckbMenu As System.Windows.Forms.CheckBox
    Public WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtCmdMenu As System.Windows.Forms.TextBox
    Friend WithEvents swfcbExcel As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbWord As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbSolidWorks As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfOptionsExcel As System.Windows.Forms.Button
    Friend WithEvents swfOptionsWord As System.Windows.Forms.Button
    Friend WithEvents swfOptionsSW As System.Windows.Forms.Button
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbLastVersion As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbRefVersion As System.Windows.Forms.RadioButton
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCopyFiles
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
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.upCopy = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.lConfig2 = New System.Windows.Forms.Label()
        Me.lConfig = New System.Windows.Forms.Label()
        Me.swfcbReplace = New System.Windows.Forms.CheckBox()
        Me.SwfbGenerateLocation = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftxtConfigList = New System.Windows.Forms.TextBox()
        Me.swfcbUsedConfig = New System.Windows.Forms.CheckBox()
        Me.swflReplaceSpecialChar = New System.Windows.Forms.Label()
        Me.swftxtReplaceSpecialChar = New System.Windows.Forms.TextBox()
        Me.lbPath = New System.Windows.Forms.Label()
        Me.lbName = New System.Windows.Forms.Label()
        Me.UcConcatFileName2 = New myPDMStandard2013.ucConcatFileName()
        Me.UcConcatFileName3 = New myPDMStandard2013.ucConcatFileName()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.upCopy.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'upCopy
        '
        Me.upCopy.AlwaysRefresh = True
        Me.upCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upCopy.BackColorTitle = System.Drawing.Color.Empty
        Me.upCopy.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upCopy.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upCopy.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upCopy.BorderWidht = 1
        Me.upCopy.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.upCopy.Controls.Add(Me.lConfig2)
        Me.upCopy.Controls.Add(Me.lConfig)
        Me.upCopy.Controls.Add(Me.swfcbReplace)
        Me.upCopy.Controls.Add(Me.SwfbGenerateLocation)
        Me.upCopy.Controls.Add(Me.TableLayoutPanel2)
        Me.upCopy.Controls.Add(Me.lbPath)
        Me.upCopy.Controls.Add(Me.lbName)
        Me.upCopy.Controls.Add(Me.UcConcatFileName2)
        Me.upCopy.Controls.Add(Me.UcConcatFileName3)
        Me.upCopy.Expand = True
        Me.upCopy.ExpandHight = 200
        Me.upCopy.Location = New System.Drawing.Point(3, 3)
        Me.upCopy.Name = "upCopy"
        Me.upCopy.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.upCopy.ShowHighlight = False
        Me.upCopy.Size = New System.Drawing.Size(582, 268)
        Me.upCopy.StepLine = 15
        Me.upCopy.TabIndex = 7
        Me.upCopy.Text = "Options"
        Me.upCopy.Title = "Options"
        Me.upCopy.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upCopy.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'lConfig2
        '
        Me.lConfig2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lConfig2.AutoSize = True
        Me.lConfig2.Location = New System.Drawing.Point(14, 250)
        Me.lConfig2.Name = "lConfig2"
        Me.lConfig2.Size = New System.Drawing.Size(456, 13)
        Me.lConfig2.TabIndex = 106
        Me.lConfig2.Text = "Si aucune configuration ne correspond la configuration choisie sera @ ou vide sel" & _
    "on les fichiers"
        '
        'lConfig
        '
        Me.lConfig.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lConfig.AutoSize = True
        Me.lConfig.Location = New System.Drawing.Point(14, 229)
        Me.lConfig.Name = "lConfig"
        Me.lConfig.Size = New System.Drawing.Size(483, 13)
        Me.lConfig.TabIndex = 105
        Me.lConfig.Text = "Vous pouvez indiquer plusieurs nom de configuration avec le caractére ; et utilise" & _
    "r le caractére joker *"
        '
        'swfcbReplace
        '
        Me.swfcbReplace.AutoSize = True
        Me.swfcbReplace.Location = New System.Drawing.Point(17, 137)
        Me.swfcbReplace.Name = "swfcbReplace"
        Me.swfcbReplace.Size = New System.Drawing.Size(243, 17)
        Me.swfcbReplace.TabIndex = 104
        Me.swfcbReplace.Text = "Remplacer le fichier si le document existe déja"
        Me.swfcbReplace.UseVisualStyleBackColor = True
        '
        'SwfbGenerateLocation
        '
        Me.SwfbGenerateLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SwfbGenerateLocation.Location = New System.Drawing.Point(541, 103)
        Me.SwfbGenerateLocation.Name = "SwfbGenerateLocation"
        Me.SwfbGenerateLocation.Size = New System.Drawing.Size(33, 26)
        Me.SwfbGenerateLocation.TabIndex = 102
        Me.SwfbGenerateLocation.Text = "..."
        Me.SwfbGenerateLocation.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtConfigList, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbUsedConfig, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swflReplaceSpecialChar, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtReplaceSpecialChar, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(14, 160)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(565, 60)
        Me.TableLayoutPanel2.TabIndex = 101
        '
        'swftxtConfigList
        '
        Me.swftxtConfigList.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtConfigList.Enabled = False
        Me.swftxtConfigList.Location = New System.Drawing.Point(261, 35)
        Me.swftxtConfigList.Name = "swftxtConfigList"
        Me.swftxtConfigList.Size = New System.Drawing.Size(301, 20)
        Me.swftxtConfigList.TabIndex = 103
        '
        'swfcbUsedConfig
        '
        Me.swfcbUsedConfig.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbUsedConfig.AutoSize = True
        Me.swfcbUsedConfig.Location = New System.Drawing.Point(3, 36)
        Me.swfcbUsedConfig.Name = "swfcbUsedConfig"
        Me.swfcbUsedConfig.Size = New System.Drawing.Size(203, 17)
        Me.swfcbUsedConfig.TabIndex = 102
        Me.swfcbUsedConfig.Text = "Utiliser les valeurs de la configuration:"
        Me.swfcbUsedConfig.UseVisualStyleBackColor = True
        '
        'swflReplaceSpecialChar
        '
        Me.swflReplaceSpecialChar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflReplaceSpecialChar.AutoSize = True
        Me.swflReplaceSpecialChar.Location = New System.Drawing.Point(3, 8)
        Me.swflReplaceSpecialChar.Name = "swflReplaceSpecialChar"
        Me.swflReplaceSpecialChar.Size = New System.Drawing.Size(252, 13)
        Me.swflReplaceSpecialChar.TabIndex = 99
        Me.swflReplaceSpecialChar.Text = "Remplacer les caractères spéciaux par le caractère:"
        '
        'swftxtReplaceSpecialChar
        '
        Me.swftxtReplaceSpecialChar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swftxtReplaceSpecialChar.Location = New System.Drawing.Point(261, 5)
        Me.swftxtReplaceSpecialChar.Name = "swftxtReplaceSpecialChar"
        Me.swftxtReplaceSpecialChar.Size = New System.Drawing.Size(100, 20)
        Me.swftxtReplaceSpecialChar.TabIndex = 100
        '
        'lbPath
        '
        Me.lbPath.AutoSize = True
        Me.lbPath.Location = New System.Drawing.Point(11, 84)
        Me.lbPath.Name = "lbPath"
        Me.lbPath.Size = New System.Drawing.Size(71, 13)
        Me.lbPath.TabIndex = 6
        Me.lbPath.Text = "Emplacement"
        '
        'lbName
        '
        Me.lbName.AutoSize = True
        Me.lbName.Location = New System.Drawing.Point(11, 33)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(32, 13)
        Me.lbName.TabIndex = 6
        Me.lbName.Text = "Nom:"
        '
        'UcConcatFileName2
        '
        Me.UcConcatFileName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName2.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.FullFileName
        Me.UcConcatFileName2.Location = New System.Drawing.Point(14, 51)
        Me.UcConcatFileName2.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName2.mcShowFirstSonVar = False
        Me.UcConcatFileName2.mcShowFixValue = False
        Me.UcConcatFileName2.mcShowListCounter = False
        Me.UcConcatFileName2.mcShowPDMVar = False
        Me.UcConcatFileName2.mcShowPDMVarFolder = False
        Me.UcConcatFileName2.mcShowSysVar = False
        Me.UcConcatFileName2.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName2.Name = "UcConcatFileName2"
        Me.UcConcatFileName2.ShowAddNewFileExtension = False
        Me.UcConcatFileName2.ShowConfiguration = False
        Me.UcConcatFileName2.ShowLayer = False
        Me.UcConcatFileName2.Size = New System.Drawing.Size(565, 30)
        Me.UcConcatFileName2.TabIndex = 5
        Me.UcConcatFileName2.TextValue = ""
        Me.UcConcatFileName2.TextValueWithIDCounter = ""
        '
        'UcConcatFileName3
        '
        Me.UcConcatFileName3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName3.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.FullFileName
        Me.UcConcatFileName3.Location = New System.Drawing.Point(14, 104)
        Me.UcConcatFileName3.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName3.mcShowFirstSonVar = False
        Me.UcConcatFileName3.mcShowFixValue = False
        Me.UcConcatFileName3.mcShowListCounter = False
        Me.UcConcatFileName3.mcShowPDMVar = False
        Me.UcConcatFileName3.mcShowPDMVarFolder = False
        Me.UcConcatFileName3.mcShowSysVar = False
        Me.UcConcatFileName3.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName3.Name = "UcConcatFileName3"
        Me.UcConcatFileName3.ShowAddNewFileExtension = False
        Me.UcConcatFileName3.ShowConfiguration = False
        Me.UcConcatFileName3.ShowLayer = False
        Me.UcConcatFileName3.Size = New System.Drawing.Size(528, 30)
        Me.UcConcatFileName3.TabIndex = 5
        Me.UcConcatFileName3.TextValue = ""
        Me.UcConcatFileName3.TextValueWithIDCounter = ""
        '
        'ucCopyFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.upCopy)
        Me.Name = "ucCopyFiles"
        Me.Size = New System.Drawing.Size(588, 289)
        Me.upCopy.ResumeLayout(False)
        Me.upCopy.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents upCopy As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents lbPath As System.Windows.Forms.Label
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents UcConcatFileName3 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents UcConcatFileName2 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents swflReplaceSpecialChar As Label
    Friend WithEvents swftxtReplaceSpecialChar As TextBox
    Friend WithEvents swftxtConfigList As TextBox
    Friend WithEvents swfcbUsedConfig As CheckBox
    Friend WithEvents SwfbGenerateLocation As Button
    Friend WithEvents swfcbReplace As CheckBox
    Friend WithEvents lConfig2 As Label
    Friend WithEvents lConfig As Label
End Class

Namespace _PDMPropertiesCard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcPdmPropertiesCardSetupPage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcPdmPropertiesCardSetupPage))
        Me.UserPanel_General = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel_Configurationsoptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Configuration_PanelCard = New System.Windows.Forms.Panel()
        Me.RadioButton_Configurationsoptions_UseFirst = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Configurationsoptions_UseAll = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Configurationsoptions_Hint = New System.Windows.Forms.Label()
        Me.TextBox_Configurationsoptions_Specific = New System.Windows.Forms.TextBox()
        Me.RadioButton_Configurationsoptions_UseSpecific = New System.Windows.Forms.RadioButton()
        Me.UserPanel_CheckInOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.CheckBox_CheckIn_OverwriteLatestVersion = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel_CheckInOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.Label_CheckIn_Comment = New System.Windows.Forms.Label()
        Me.TextBox_CheckIn_Comment = New System.Windows.Forms.TextBox()
        Me.UserPanel_DataCard = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.DataCard_PanelCard = New System.Windows.Forms.Panel()
        Me.RadioButton_DataCard_UsedDataCard = New System.Windows.Forms.RadioButton()
        Me.RadioButton_DataCard_ForceDataCard = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel_DataCard_DataCards = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_DataCard_ChooseFolderCard = New System.Windows.Forms.Button()
        Me.Label_DataCard_FileCard = New System.Windows.Forms.Label()
        Me.Button_DataCard_ChooseFileCard = New System.Windows.Forms.Button()
        Me.ComboBox_DataCard_FileCard = New System.Windows.Forms.ComboBox()
        Me.Label_DataCard_FolderCard = New System.Windows.Forms.Label()
        Me.ComboBox_DataCard_FolderCard = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel_ContextMenu = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox_ActivateContextMenu = New System.Windows.Forms.CheckBox()
        Me.TextBox_ActivateContextMenu = New System.Windows.Forms.TextBox()
        Me.UserPanel_General.SuspendLayout()
        Me.UserPanel_Configurationsoptions.SuspendLayout()
        Me.Configuration_PanelCard.SuspendLayout()
        Me.UserPanel_CheckInOptions.SuspendLayout()
        Me.TableLayoutPanel_CheckInOptions.SuspendLayout()
        Me.UserPanel_DataCard.SuspendLayout()
        Me.DataCard_PanelCard.SuspendLayout()
        Me.TableLayoutPanel_DataCard_DataCards.SuspendLayout()
        Me.TableLayoutPanel_ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'UserPanel_General
        '
        Me.UserPanel_General.AlwaysRefresh = True
        Me.UserPanel_General.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel_General.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel_General.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel_General.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel_General.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel_General.BorderWidht = 1
        Me.UserPanel_General.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Systeme
        Me.UserPanel_General.Controls.Add(Me.UserPanel_Configurationsoptions)
        Me.UserPanel_General.Controls.Add(Me.UserPanel_CheckInOptions)
        Me.UserPanel_General.Controls.Add(Me.UserPanel_DataCard)
        Me.UserPanel_General.Controls.Add(Me.TableLayoutPanel_ContextMenu)
        Me.UserPanel_General.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel_General.Expand = True
        Me.UserPanel_General.ExpandHight = 200
        Me.UserPanel_General.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel_General.Margin = New System.Windows.Forms.Padding(0)
        Me.UserPanel_General.Name = "UserPanel_General"
        Me.UserPanel_General.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Normal
        Me.UserPanel_General.ShowHighlight = False
        Me.UserPanel_General.Size = New System.Drawing.Size(527, 499)
        Me.UserPanel_General.StepLine = 15
        Me.UserPanel_General.TabIndex = 4
        Me.UserPanel_General.Text = "PDM Properties for users"
        Me.UserPanel_General.Title = "PDM Properties for users"
        Me.UserPanel_General.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel_General.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'UserPanel_Configurationsoptions
        '
        Me.UserPanel_Configurationsoptions.AlwaysRefresh = True
        Me.UserPanel_Configurationsoptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel_Configurationsoptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel_Configurationsoptions.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel_Configurationsoptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel_Configurationsoptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel_Configurationsoptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel_Configurationsoptions.BorderWidht = 1
        Me.UserPanel_Configurationsoptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Systeme
        Me.UserPanel_Configurationsoptions.Controls.Add(Me.Configuration_PanelCard)
        Me.UserPanel_Configurationsoptions.Expand = True
        Me.UserPanel_Configurationsoptions.ExpandHight = 200
        Me.UserPanel_Configurationsoptions.Location = New System.Drawing.Point(3, 229)
        Me.UserPanel_Configurationsoptions.Margin = New System.Windows.Forms.Padding(0)
        Me.UserPanel_Configurationsoptions.Name = "UserPanel_Configurationsoptions"
        Me.UserPanel_Configurationsoptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Highlite
        Me.UserPanel_Configurationsoptions.ShowHighlight = False
        Me.UserPanel_Configurationsoptions.Size = New System.Drawing.Size(515, 135)
        Me.UserPanel_Configurationsoptions.StepLine = 15
        Me.UserPanel_Configurationsoptions.TabIndex = 5
        Me.UserPanel_Configurationsoptions.Text = "Configurations options"
        Me.UserPanel_Configurationsoptions.Title = "Configurations options"
        Me.UserPanel_Configurationsoptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel_Configurationsoptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Configuration_PanelCard
        '
        Me.Configuration_PanelCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Configuration_PanelCard.Controls.Add(Me.RadioButton_Configurationsoptions_UseFirst)
        Me.Configuration_PanelCard.Controls.Add(Me.RadioButton_Configurationsoptions_UseAll)
        Me.Configuration_PanelCard.Controls.Add(Me.RadioButton_Configurationsoptions_Hint)
        Me.Configuration_PanelCard.Controls.Add(Me.TextBox_Configurationsoptions_Specific)
        Me.Configuration_PanelCard.Controls.Add(Me.RadioButton_Configurationsoptions_UseSpecific)
        Me.Configuration_PanelCard.Location = New System.Drawing.Point(30, 35)
        Me.Configuration_PanelCard.Name = "Configuration_PanelCard"
        Me.Configuration_PanelCard.Size = New System.Drawing.Size(485, 97)
        Me.Configuration_PanelCard.TabIndex = 7
        '
        'RadioButton_Configurationsoptions_UseFirst
        '
        Me.RadioButton_Configurationsoptions_UseFirst.AutoSize = True
        Me.RadioButton_Configurationsoptions_UseFirst.Location = New System.Drawing.Point(0, 0)
        Me.RadioButton_Configurationsoptions_UseFirst.Margin = New System.Windows.Forms.Padding(0)
        Me.RadioButton_Configurationsoptions_UseFirst.Name = "RadioButton_Configurationsoptions_UseFirst"
        Me.RadioButton_Configurationsoptions_UseFirst.Size = New System.Drawing.Size(217, 17)
        Me.RadioButton_Configurationsoptions_UseFirst.TabIndex = 2
        Me.RadioButton_Configurationsoptions_UseFirst.TabStop = True
        Me.RadioButton_Configurationsoptions_UseFirst.Tag = "2"
        Me.RadioButton_Configurationsoptions_UseFirst.Text = "On the first configuration (@ for SW files)"
        Me.RadioButton_Configurationsoptions_UseFirst.UseVisualStyleBackColor = True
        '
        'RadioButton_Configurationsoptions_UseAll
        '
        Me.RadioButton_Configurationsoptions_UseAll.AutoSize = True
        Me.RadioButton_Configurationsoptions_UseAll.Location = New System.Drawing.Point(0, 75)
        Me.RadioButton_Configurationsoptions_UseAll.Margin = New System.Windows.Forms.Padding(0)
        Me.RadioButton_Configurationsoptions_UseAll.Name = "RadioButton_Configurationsoptions_UseAll"
        Me.RadioButton_Configurationsoptions_UseAll.Size = New System.Drawing.Size(116, 17)
        Me.RadioButton_Configurationsoptions_UseAll.TabIndex = 4
        Me.RadioButton_Configurationsoptions_UseAll.TabStop = True
        Me.RadioButton_Configurationsoptions_UseAll.Tag = "0"
        Me.RadioButton_Configurationsoptions_UseAll.Text = "In all configurations"
        Me.RadioButton_Configurationsoptions_UseAll.UseVisualStyleBackColor = True
        '
        'RadioButton_Configurationsoptions_Hint
        '
        Me.RadioButton_Configurationsoptions_Hint.AutoSize = True
        Me.RadioButton_Configurationsoptions_Hint.Location = New System.Drawing.Point(25, 50)
        Me.RadioButton_Configurationsoptions_Hint.Name = "RadioButton_Configurationsoptions_Hint"
        Me.RadioButton_Configurationsoptions_Hint.Size = New System.Drawing.Size(412, 13)
        Me.RadioButton_Configurationsoptions_Hint.TabIndex = 5
        Me.RadioButton_Configurationsoptions_Hint.Text = "You can specify several configurations by name. Use ; to separate and * as a wild" & _
    "card"
        '
        'TextBox_Configurationsoptions_Specific
        '
        Me.TextBox_Configurationsoptions_Specific.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Configurationsoptions_Specific.Location = New System.Drawing.Point(200, 25)
        Me.TextBox_Configurationsoptions_Specific.Name = "TextBox_Configurationsoptions_Specific"
        Me.TextBox_Configurationsoptions_Specific.Size = New System.Drawing.Size(282, 20)
        Me.TextBox_Configurationsoptions_Specific.TabIndex = 6
        '
        'RadioButton_Configurationsoptions_UseSpecific
        '
        Me.RadioButton_Configurationsoptions_UseSpecific.AutoSize = True
        Me.RadioButton_Configurationsoptions_UseSpecific.Location = New System.Drawing.Point(0, 25)
        Me.RadioButton_Configurationsoptions_UseSpecific.Margin = New System.Windows.Forms.Padding(0)
        Me.RadioButton_Configurationsoptions_UseSpecific.Name = "RadioButton_Configurationsoptions_UseSpecific"
        Me.RadioButton_Configurationsoptions_UseSpecific.Size = New System.Drawing.Size(161, 17)
        Me.RadioButton_Configurationsoptions_UseSpecific.TabIndex = 3
        Me.RadioButton_Configurationsoptions_UseSpecific.TabStop = True
        Me.RadioButton_Configurationsoptions_UseSpecific.Tag = "1"
        Me.RadioButton_Configurationsoptions_UseSpecific.Text = "On the named configurations"
        Me.RadioButton_Configurationsoptions_UseSpecific.UseVisualStyleBackColor = True
        '
        'UserPanel_CheckInOptions
        '
        Me.UserPanel_CheckInOptions.AlwaysRefresh = True
        Me.UserPanel_CheckInOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel_CheckInOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel_CheckInOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel_CheckInOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel_CheckInOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel_CheckInOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel_CheckInOptions.BorderWidht = 1
        Me.UserPanel_CheckInOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Systeme
        Me.UserPanel_CheckInOptions.Controls.Add(Me.CheckBox_CheckIn_OverwriteLatestVersion)
        Me.UserPanel_CheckInOptions.Controls.Add(Me.TableLayoutPanel_CheckInOptions)
        Me.UserPanel_CheckInOptions.Expand = True
        Me.UserPanel_CheckInOptions.ExpandHight = 200
        Me.UserPanel_CheckInOptions.Location = New System.Drawing.Point(3, 364)
        Me.UserPanel_CheckInOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.UserPanel_CheckInOptions.Name = "UserPanel_CheckInOptions"
        Me.UserPanel_CheckInOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Highlite
        Me.UserPanel_CheckInOptions.ShowHighlight = False
        Me.UserPanel_CheckInOptions.Size = New System.Drawing.Size(515, 90)
        Me.UserPanel_CheckInOptions.StepLine = 15
        Me.UserPanel_CheckInOptions.TabIndex = 4
        Me.UserPanel_CheckInOptions.Text = "Check-in Options"
        Me.UserPanel_CheckInOptions.Title = "Check-in Options"
        Me.UserPanel_CheckInOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel_CheckInOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'CheckBox_CheckIn_OverwriteLatestVersion
        '
        Me.CheckBox_CheckIn_OverwriteLatestVersion.AutoSize = True
        Me.CheckBox_CheckIn_OverwriteLatestVersion.Location = New System.Drawing.Point(30, 67)
        Me.CheckBox_CheckIn_OverwriteLatestVersion.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox_CheckIn_OverwriteLatestVersion.Name = "CheckBox_CheckIn_OverwriteLatestVersion"
        Me.CheckBox_CheckIn_OverwriteLatestVersion.Size = New System.Drawing.Size(398, 17)
        Me.CheckBox_CheckIn_OverwriteLatestVersion.TabIndex = 1
        Me.CheckBox_CheckIn_OverwriteLatestVersion.Text = "Overwriting the latest version of the file during check in (From the 2017 version" & _
    ")"
        Me.CheckBox_CheckIn_OverwriteLatestVersion.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_CheckInOptions
        '
        Me.TableLayoutPanel_CheckInOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_CheckInOptions.ColumnCount = 2
        Me.TableLayoutPanel_CheckInOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_CheckInOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_CheckInOptions.Controls.Add(Me.Label_CheckIn_Comment, 0, 0)
        Me.TableLayoutPanel_CheckInOptions.Controls.Add(Me.TextBox_CheckIn_Comment, 1, 0)
        Me.TableLayoutPanel_CheckInOptions.Location = New System.Drawing.Point(30, 30)
        Me.TableLayoutPanel_CheckInOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_CheckInOptions.Name = "TableLayoutPanel_CheckInOptions"
        Me.TableLayoutPanel_CheckInOptions.RowCount = 1
        Me.TableLayoutPanel_CheckInOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_CheckInOptions.Size = New System.Drawing.Size(483, 25)
        Me.TableLayoutPanel_CheckInOptions.TabIndex = 0
        '
        'Label_CheckIn_Comment
        '
        Me.Label_CheckIn_Comment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label_CheckIn_Comment.AutoSize = True
        Me.Label_CheckIn_Comment.Location = New System.Drawing.Point(3, 6)
        Me.Label_CheckIn_Comment.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_CheckIn_Comment.Name = "Label_CheckIn_Comment"
        Me.Label_CheckIn_Comment.Size = New System.Drawing.Size(54, 13)
        Me.Label_CheckIn_Comment.TabIndex = 0
        Me.Label_CheckIn_Comment.Text = "Comment:"
        '
        'TextBox_CheckIn_Comment
        '
        Me.TextBox_CheckIn_Comment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_CheckIn_Comment.Location = New System.Drawing.Point(63, 3)
        Me.TextBox_CheckIn_Comment.Name = "TextBox_CheckIn_Comment"
        Me.TextBox_CheckIn_Comment.Size = New System.Drawing.Size(417, 20)
        Me.TextBox_CheckIn_Comment.TabIndex = 1
        '
        'UserPanel_DataCard
        '
        Me.UserPanel_DataCard.AlwaysRefresh = True
        Me.UserPanel_DataCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel_DataCard.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel_DataCard.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel_DataCard.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel_DataCard.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel_DataCard.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel_DataCard.BorderWidht = 1
        Me.UserPanel_DataCard.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Systeme
        Me.UserPanel_DataCard.Controls.Add(Me.DataCard_PanelCard)
        Me.UserPanel_DataCard.Controls.Add(Me.TableLayoutPanel_DataCard_DataCards)
        Me.UserPanel_DataCard.Expand = True
        Me.UserPanel_DataCard.ExpandHight = 200
        Me.UserPanel_DataCard.Location = New System.Drawing.Point(3, 70)
        Me.UserPanel_DataCard.Margin = New System.Windows.Forms.Padding(0)
        Me.UserPanel_DataCard.Name = "UserPanel_DataCard"
        Me.UserPanel_DataCard.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Highlite
        Me.UserPanel_DataCard.ShowHighlight = False
        Me.UserPanel_DataCard.Size = New System.Drawing.Size(515, 150)
        Me.UserPanel_DataCard.StepLine = 15
        Me.UserPanel_DataCard.TabIndex = 3
        Me.UserPanel_DataCard.Text = "DataCard Type options"
        Me.UserPanel_DataCard.Title = "DataCard Type options"
        Me.UserPanel_DataCard.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel_DataCard.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'DataCard_PanelCard
        '
        Me.DataCard_PanelCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataCard_PanelCard.Controls.Add(Me.RadioButton_DataCard_UsedDataCard)
        Me.DataCard_PanelCard.Controls.Add(Me.RadioButton_DataCard_ForceDataCard)
        Me.DataCard_PanelCard.Location = New System.Drawing.Point(30, 26)
        Me.DataCard_PanelCard.Margin = New System.Windows.Forms.Padding(0)
        Me.DataCard_PanelCard.Name = "DataCard_PanelCard"
        Me.DataCard_PanelCard.Size = New System.Drawing.Size(485, 54)
        Me.DataCard_PanelCard.TabIndex = 6
        '
        'RadioButton_DataCard_UsedDataCard
        '
        Me.RadioButton_DataCard_UsedDataCard.AutoSize = True
        Me.RadioButton_DataCard_UsedDataCard.Location = New System.Drawing.Point(0, 0)
        Me.RadioButton_DataCard_UsedDataCard.Margin = New System.Windows.Forms.Padding(0)
        Me.RadioButton_DataCard_UsedDataCard.Name = "RadioButton_DataCard_UsedDataCard"
        Me.RadioButton_DataCard_UsedDataCard.Size = New System.Drawing.Size(167, 17)
        Me.RadioButton_DataCard_UsedDataCard.TabIndex = 0
        Me.RadioButton_DataCard_UsedDataCard.TabStop = True
        Me.RadioButton_DataCard_UsedDataCard.Tag = "0"
        Me.RadioButton_DataCard_UsedDataCard.Text = "Used data card of file or folder"
        Me.RadioButton_DataCard_UsedDataCard.UseVisualStyleBackColor = True
        '
        'RadioButton_DataCard_ForceDataCard
        '
        Me.RadioButton_DataCard_ForceDataCard.AutoSize = True
        Me.RadioButton_DataCard_ForceDataCard.Location = New System.Drawing.Point(0, 25)
        Me.RadioButton_DataCard_ForceDataCard.Margin = New System.Windows.Forms.Padding(0)
        Me.RadioButton_DataCard_ForceDataCard.Name = "RadioButton_DataCard_ForceDataCard"
        Me.RadioButton_DataCard_ForceDataCard.Size = New System.Drawing.Size(233, 17)
        Me.RadioButton_DataCard_ForceDataCard.TabIndex = 1
        Me.RadioButton_DataCard_ForceDataCard.TabStop = True
        Me.RadioButton_DataCard_ForceDataCard.Tag = "1"
        Me.RadioButton_DataCard_ForceDataCard.Text = "Force same data Card for each files or folder"
        Me.RadioButton_DataCard_ForceDataCard.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_DataCard_DataCards
        '
        Me.TableLayoutPanel_DataCard_DataCards.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_DataCard_DataCards.ColumnCount = 3
        Me.TableLayoutPanel_DataCard_DataCards.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_DataCard_DataCards.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DataCard_DataCards.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel_DataCard_DataCards.Controls.Add(Me.Button_DataCard_ChooseFolderCard, 2, 2)
        Me.TableLayoutPanel_DataCard_DataCards.Controls.Add(Me.Label_DataCard_FileCard, 0, 0)
        Me.TableLayoutPanel_DataCard_DataCards.Controls.Add(Me.Button_DataCard_ChooseFileCard, 2, 0)
        Me.TableLayoutPanel_DataCard_DataCards.Controls.Add(Me.ComboBox_DataCard_FileCard, 1, 0)
        Me.TableLayoutPanel_DataCard_DataCards.Controls.Add(Me.Label_DataCard_FolderCard, 0, 2)
        Me.TableLayoutPanel_DataCard_DataCards.Controls.Add(Me.ComboBox_DataCard_FolderCard, 1, 2)
        Me.TableLayoutPanel_DataCard_DataCards.Location = New System.Drawing.Point(30, 82)
        Me.TableLayoutPanel_DataCard_DataCards.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_DataCard_DataCards.Name = "TableLayoutPanel_DataCard_DataCards"
        Me.TableLayoutPanel_DataCard_DataCards.RowCount = 3
        Me.TableLayoutPanel_DataCard_DataCards.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_DataCard_DataCards.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_DataCard_DataCards.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_DataCard_DataCards.Size = New System.Drawing.Size(484, 61)
        Me.TableLayoutPanel_DataCard_DataCards.TabIndex = 4
        '
        'Button_DataCard_ChooseFolderCard
        '
        Me.Button_DataCard_ChooseFolderCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_DataCard_ChooseFolderCard.Image = CType(resources.GetObject("Button_DataCard_ChooseFolderCard.Image"), System.Drawing.Image)
        Me.Button_DataCard_ChooseFolderCard.Location = New System.Drawing.Point(451, 34)
        Me.Button_DataCard_ChooseFolderCard.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Button_DataCard_ChooseFolderCard.Name = "Button_DataCard_ChooseFolderCard"
        Me.Button_DataCard_ChooseFolderCard.Size = New System.Drawing.Size(30, 26)
        Me.Button_DataCard_ChooseFolderCard.TabIndex = 6
        Me.Button_DataCard_ChooseFolderCard.UseVisualStyleBackColor = True
        '
        'Label_DataCard_FileCard
        '
        Me.Label_DataCard_FileCard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label_DataCard_FileCard.AutoSize = True
        Me.Label_DataCard_FileCard.Location = New System.Drawing.Point(3, 7)
        Me.Label_DataCard_FileCard.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_DataCard_FileCard.Name = "Label_DataCard_FileCard"
        Me.Label_DataCard_FileCard.Size = New System.Drawing.Size(63, 13)
        Me.Label_DataCard_FileCard.TabIndex = 2
        Me.Label_DataCard_FileCard.Text = "Card for file:"
        '
        'Button_DataCard_ChooseFileCard
        '
        Me.Button_DataCard_ChooseFileCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_DataCard_ChooseFileCard.Image = CType(resources.GetObject("Button_DataCard_ChooseFileCard.Image"), System.Drawing.Image)
        Me.Button_DataCard_ChooseFileCard.Location = New System.Drawing.Point(451, 1)
        Me.Button_DataCard_ChooseFileCard.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Button_DataCard_ChooseFileCard.Name = "Button_DataCard_ChooseFileCard"
        Me.Button_DataCard_ChooseFileCard.Size = New System.Drawing.Size(30, 26)
        Me.Button_DataCard_ChooseFileCard.TabIndex = 5
        Me.Button_DataCard_ChooseFileCard.UseVisualStyleBackColor = True
        '
        'ComboBox_DataCard_FileCard
        '
        Me.ComboBox_DataCard_FileCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_DataCard_FileCard.DisplayMember = "Value"
        Me.ComboBox_DataCard_FileCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DataCard_FileCard.FormattingEnabled = True
        Me.ComboBox_DataCard_FileCard.Location = New System.Drawing.Point(85, 3)
        Me.ComboBox_DataCard_FileCard.Name = "ComboBox_DataCard_FileCard"
        Me.ComboBox_DataCard_FileCard.Size = New System.Drawing.Size(360, 21)
        Me.ComboBox_DataCard_FileCard.TabIndex = 3
        Me.ComboBox_DataCard_FileCard.ValueMember = "Key"
        '
        'Label_DataCard_FolderCard
        '
        Me.Label_DataCard_FolderCard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label_DataCard_FolderCard.AutoSize = True
        Me.Label_DataCard_FolderCard.Location = New System.Drawing.Point(3, 40)
        Me.Label_DataCard_FolderCard.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_DataCard_FolderCard.Name = "Label_DataCard_FolderCard"
        Me.Label_DataCard_FolderCard.Size = New System.Drawing.Size(76, 13)
        Me.Label_DataCard_FolderCard.TabIndex = 4
        Me.Label_DataCard_FolderCard.Text = "Card for folder:"
        '
        'ComboBox_DataCard_FolderCard
        '
        Me.ComboBox_DataCard_FolderCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_DataCard_FolderCard.DisplayMember = "Value"
        Me.ComboBox_DataCard_FolderCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DataCard_FolderCard.FormattingEnabled = True
        Me.ComboBox_DataCard_FolderCard.Location = New System.Drawing.Point(85, 36)
        Me.ComboBox_DataCard_FolderCard.Name = "ComboBox_DataCard_FolderCard"
        Me.ComboBox_DataCard_FolderCard.Size = New System.Drawing.Size(360, 21)
        Me.ComboBox_DataCard_FolderCard.TabIndex = 5
        Me.ComboBox_DataCard_FolderCard.ValueMember = "Key"
        '
        'TableLayoutPanel_ContextMenu
        '
        Me.TableLayoutPanel_ContextMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_ContextMenu.ColumnCount = 2
        Me.TableLayoutPanel_ContextMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_ContextMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_ContextMenu.Controls.Add(Me.CheckBox_ActivateContextMenu, 0, 0)
        Me.TableLayoutPanel_ContextMenu.Controls.Add(Me.TextBox_ActivateContextMenu, 1, 0)
        Me.TableLayoutPanel_ContextMenu.Location = New System.Drawing.Point(10, 35)
        Me.TableLayoutPanel_ContextMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_ContextMenu.Name = "TableLayoutPanel_ContextMenu"
        Me.TableLayoutPanel_ContextMenu.RowCount = 1
        Me.TableLayoutPanel_ContextMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_ContextMenu.Size = New System.Drawing.Size(508, 25)
        Me.TableLayoutPanel_ContextMenu.TabIndex = 2
        '
        'CheckBox_ActivateContextMenu
        '
        Me.CheckBox_ActivateContextMenu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_ActivateContextMenu.AutoSize = True
        Me.CheckBox_ActivateContextMenu.Location = New System.Drawing.Point(3, 4)
        Me.CheckBox_ActivateContextMenu.Name = "CheckBox_ActivateContextMenu"
        Me.CheckBox_ActivateContextMenu.Size = New System.Drawing.Size(163, 17)
        Me.CheckBox_ActivateContextMenu.TabIndex = 0
        Me.CheckBox_ActivateContextMenu.Text = "Activate tool in context menu"
        Me.CheckBox_ActivateContextMenu.UseVisualStyleBackColor = True
        '
        'TextBox_ActivateContextMenu
        '
        Me.TextBox_ActivateContextMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_ActivateContextMenu.Enabled = False
        Me.TextBox_ActivateContextMenu.Location = New System.Drawing.Point(172, 3)
        Me.TextBox_ActivateContextMenu.Name = "TextBox_ActivateContextMenu"
        Me.TextBox_ActivateContextMenu.Size = New System.Drawing.Size(333, 20)
        Me.TextBox_ActivateContextMenu.TabIndex = 1
        '
        'UcPdmPropertiesCardSetupPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UserPanel_General)
        Me.Name = "UcPdmPropertiesCardSetupPage"
        Me.Size = New System.Drawing.Size(527, 499)
        Me.UserPanel_General.ResumeLayout(False)
        Me.UserPanel_Configurationsoptions.ResumeLayout(False)
        Me.Configuration_PanelCard.ResumeLayout(False)
        Me.Configuration_PanelCard.PerformLayout()
        Me.UserPanel_CheckInOptions.ResumeLayout(False)
        Me.UserPanel_CheckInOptions.PerformLayout()
        Me.TableLayoutPanel_CheckInOptions.ResumeLayout(False)
        Me.TableLayoutPanel_CheckInOptions.PerformLayout()
        Me.UserPanel_DataCard.ResumeLayout(False)
        Me.DataCard_PanelCard.ResumeLayout(False)
        Me.DataCard_PanelCard.PerformLayout()
        Me.TableLayoutPanel_DataCard_DataCards.ResumeLayout(False)
        Me.TableLayoutPanel_DataCard_DataCards.PerformLayout()
        Me.TableLayoutPanel_ContextMenu.ResumeLayout(False)
        Me.TableLayoutPanel_ContextMenu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CheckBox_CheckIn_OverwriteLatestVersion As System.Windows.Forms.CheckBox
    Friend WithEvents Label_CheckIn_Comment As System.Windows.Forms.Label
    Friend WithEvents TextBox_CheckIn_Comment As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel_CheckInOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UserPanel_CheckInOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents RadioButton_DataCard_UsedDataCard As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_DataCard_ForceDataCard As System.Windows.Forms.RadioButton
    Friend WithEvents DataCard_PanelCard As System.Windows.Forms.Panel
    Friend WithEvents Button_DataCard_ChooseFolderCard As System.Windows.Forms.Button
    Friend WithEvents Label_DataCard_FileCard As System.Windows.Forms.Label
    Friend WithEvents Button_DataCard_ChooseFileCard As System.Windows.Forms.Button
    Friend WithEvents ComboBox_DataCard_FileCard As System.Windows.Forms.ComboBox
    Friend WithEvents Label_DataCard_FolderCard As System.Windows.Forms.Label
    Friend WithEvents ComboBox_DataCard_FolderCard As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel_DataCard_DataCards As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UserPanel_DataCard As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents CheckBox_ActivateContextMenu As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_ActivateContextMenu As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel_ContextMenu As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UserPanel_General As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel_Configurationsoptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TextBox_Configurationsoptions_Specific As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_Configurationsoptions_Hint As System.Windows.Forms.Label
    Friend WithEvents RadioButton_Configurationsoptions_UseAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Configurationsoptions_UseFirst As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Configurationsoptions_UseSpecific As System.Windows.Forms.RadioButton
    Friend WithEvents Configuration_PanelCard As System.Windows.Forms.Panel

End Class
End Namespace

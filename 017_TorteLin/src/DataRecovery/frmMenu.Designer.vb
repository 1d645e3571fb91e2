Namespace DataRecovery
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
    Inherits System.Windows.Forms.Form

    'Form écrase la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu))
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbOK = New System.Windows.Forms.Button()
        Me.swflstImage = New System.Windows.Forms.ImageList(Me.components)
        Me.DataRecovery_UserPanel_Access = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swflvAccessOptionsMenuDataRecovery = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DataRecovery_UserPanel_Mode = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflInfo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.swfcbType = New System.Windows.Forms.ComboBox()
        Me.swfcbExecutionTime = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DataRecovery_UserPanel_Menu = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.swftbUser = New System.Windows.Forms.TextBox()
        Me.swftbPassword = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.swftbContextMenuDataRecovery = New System.Windows.Forms.TextBox()
        Me.swftbDescription = New System.Windows.Forms.TextBox()
        Me.swfbDataRecoverySettings = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataRecovery_UserPanel_Access.SuspendLayout()
        Me.DataRecovery_UserPanel_Mode.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.DataRecovery_UserPanel_Menu.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(610, 563)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.swfbCancel.TabIndex = 90
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbOK
        '
        Me.swfbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOK.Location = New System.Drawing.Point(504, 563)
        Me.swfbOK.Name = "swfbOK"
        Me.swfbOK.Size = New System.Drawing.Size(100, 26)
        Me.swfbOK.TabIndex = 91
        Me.swfbOK.Text = "OK"
        Me.swfbOK.UseVisualStyleBackColor = True
        '
        'swflstImage
        '
        Me.swflstImage.ImageStream = CType(resources.GetObject("swflstImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swflstImage.TransparentColor = System.Drawing.Color.Transparent
        Me.swflstImage.Images.SetKeyName(0, "Group.png")
        '
        'DataRecovery_UserPanel_Access
        '
        Me.DataRecovery_UserPanel_Access.AlwaysRefresh = True
        Me.DataRecovery_UserPanel_Access.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataRecovery_UserPanel_Access.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DataRecovery_UserPanel_Access.BackColorTitle = System.Drawing.Color.Empty
        Me.DataRecovery_UserPanel_Access.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.DataRecovery_UserPanel_Access.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DataRecovery_UserPanel_Access.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DataRecovery_UserPanel_Access.BorderWidht = 1
        Me.DataRecovery_UserPanel_Access.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.WinForm
        Me.DataRecovery_UserPanel_Access.Controls.Add(Me.Label2)
        Me.DataRecovery_UserPanel_Access.Controls.Add(Me.swflvAccessOptionsMenuDataRecovery)
        Me.DataRecovery_UserPanel_Access.Expand = True
        Me.DataRecovery_UserPanel_Access.ExpandHight = 200
        Me.DataRecovery_UserPanel_Access.ForeColor = System.Drawing.Color.Black
        Me.DataRecovery_UserPanel_Access.Location = New System.Drawing.Point(3, 320)
        Me.DataRecovery_UserPanel_Access.Name = "DataRecovery_UserPanel_Access"
        Me.DataRecovery_UserPanel_Access.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.WinForm
        Me.DataRecovery_UserPanel_Access.ShowHighlight = False
        Me.DataRecovery_UserPanel_Access.Size = New System.Drawing.Size(707, 237)
        Me.DataRecovery_UserPanel_Access.StepLine = 15
        Me.DataRecovery_UserPanel_Access.TabIndex = 88
        Me.DataRecovery_UserPanel_Access.Text = "Définition des droits"
        Me.DataRecovery_UserPanel_Access.Title = "Définition des droits"
        Me.DataRecovery_UserPanel_Access.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DataRecovery_UserPanel_Access.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(203, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Groupe PDM permettant l’accès au menu"
        '
        'swflvAccessOptionsMenuDataRecovery
        '
        Me.swflvAccessOptionsMenuDataRecovery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvAccessOptionsMenuDataRecovery.CheckBoxes = True
        Me.swflvAccessOptionsMenuDataRecovery.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
        Me.swflvAccessOptionsMenuDataRecovery.FullRowSelect = True
        Me.swflvAccessOptionsMenuDataRecovery.HideSelection = False
        Me.swflvAccessOptionsMenuDataRecovery.Location = New System.Drawing.Point(24, 66)
        Me.swflvAccessOptionsMenuDataRecovery.Name = "swflvAccessOptionsMenuDataRecovery"
        Me.swflvAccessOptionsMenuDataRecovery.Size = New System.Drawing.Size(661, 154)
        Me.swflvAccessOptionsMenuDataRecovery.SmallImageList = Me.swflstImage
        Me.swflvAccessOptionsMenuDataRecovery.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.swflvAccessOptionsMenuDataRecovery.TabIndex = 2
        Me.swflvAccessOptionsMenuDataRecovery.UseCompatibleStateImageBehavior = False
        Me.swflvAccessOptionsMenuDataRecovery.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Autoriser"
        Me.ColumnHeader4.Width = 86
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Groupes"
        Me.ColumnHeader5.Width = 400
        '
        'DataRecovery_UserPanel_Mode
        '
        Me.DataRecovery_UserPanel_Mode.AlwaysRefresh = False
        Me.DataRecovery_UserPanel_Mode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataRecovery_UserPanel_Mode.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DataRecovery_UserPanel_Mode.BackColorTitle = System.Drawing.Color.Empty
        Me.DataRecovery_UserPanel_Mode.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.DataRecovery_UserPanel_Mode.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DataRecovery_UserPanel_Mode.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DataRecovery_UserPanel_Mode.BorderWidht = 1
        Me.DataRecovery_UserPanel_Mode.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.WinForm
        Me.DataRecovery_UserPanel_Mode.Controls.Add(Me.swflInfo)
        Me.DataRecovery_UserPanel_Mode.Controls.Add(Me.TableLayoutPanel1)
        Me.DataRecovery_UserPanel_Mode.Expand = True
        Me.DataRecovery_UserPanel_Mode.ExpandHight = 200
        Me.DataRecovery_UserPanel_Mode.Location = New System.Drawing.Point(3, 178)
        Me.DataRecovery_UserPanel_Mode.Name = "DataRecovery_UserPanel_Mode"
        Me.DataRecovery_UserPanel_Mode.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.WinForm
        Me.DataRecovery_UserPanel_Mode.ShowHighlight = False
        Me.DataRecovery_UserPanel_Mode.Size = New System.Drawing.Size(707, 136)
        Me.DataRecovery_UserPanel_Mode.StepLine = 15
        Me.DataRecovery_UserPanel_Mode.TabIndex = 1
        Me.DataRecovery_UserPanel_Mode.Text = "Définition du mode"
        Me.DataRecovery_UserPanel_Mode.Title = "Définition du mode"
        Me.DataRecovery_UserPanel_Mode.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DataRecovery_UserPanel_Mode.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swflInfo
        '
        Me.swflInfo.AutoSize = True
        Me.swflInfo.Location = New System.Drawing.Point(9, 92)
        Me.swflInfo.Name = "swflInfo"
        Me.swflInfo.Size = New System.Drawing.Size(302, 13)
        Me.swflInfo.TabIndex = 9
        Me.swflInfo.Text = "Déclenchement du traitement et attente de la fin de l'exécution"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 214.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbType, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbExecutionTime, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DateTimePicker1, 3, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(691, 54)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 13)
        Me.Label7.TabIndex = 73
        Me.Label7.Text = "Durée de l'exécution:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 13)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Type de traitement:"
        '
        'swfcbType
        '
        Me.swfcbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbType.FormattingEnabled = True
        Me.swfcbType.Items.AddRange(New Object() {"Normal", "Temps de traitement défini"})
        Me.swfcbType.Location = New System.Drawing.Point(116, 3)
        Me.swfcbType.Name = "swfcbType"
        Me.swfcbType.Size = New System.Drawing.Size(264, 21)
        Me.swfcbType.TabIndex = 72
        '
        'swfcbExecutionTime
        '
        Me.swfcbExecutionTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExecutionTime.FormattingEnabled = True
        Me.swfcbExecutionTime.Items.AddRange(New Object() {"Jusqu'à une heure définie", "Pendant un temps défini"})
        Me.swfcbExecutionTime.Location = New System.Drawing.Point(116, 32)
        Me.swfcbExecutionTime.Name = "swfcbExecutionTime"
        Me.swfcbExecutionTime.Size = New System.Drawing.Size(264, 21)
        Me.swfcbExecutionTime.TabIndex = 74
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(393, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "Heure:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "HH:mm"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(480, 32)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(113, 20)
        Me.DateTimePicker1.TabIndex = 79
        '
        'DataRecovery_UserPanel_Menu
        '
        Me.DataRecovery_UserPanel_Menu.AlwaysRefresh = False
        Me.DataRecovery_UserPanel_Menu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataRecovery_UserPanel_Menu.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DataRecovery_UserPanel_Menu.BackColorTitle = System.Drawing.Color.Empty
        Me.DataRecovery_UserPanel_Menu.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.DataRecovery_UserPanel_Menu.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DataRecovery_UserPanel_Menu.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DataRecovery_UserPanel_Menu.BorderWidht = 1
        Me.DataRecovery_UserPanel_Menu.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.WinForm
        Me.DataRecovery_UserPanel_Menu.Controls.Add(Me.TableLayoutPanel2)
        Me.DataRecovery_UserPanel_Menu.Controls.Add(Me.TableLayoutPanel14)
        Me.DataRecovery_UserPanel_Menu.Expand = True
        Me.DataRecovery_UserPanel_Menu.ExpandHight = 200
        Me.DataRecovery_UserPanel_Menu.Location = New System.Drawing.Point(3, 3)
        Me.DataRecovery_UserPanel_Menu.Name = "DataRecovery_UserPanel_Menu"
        Me.DataRecovery_UserPanel_Menu.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.WinForm
        Me.DataRecovery_UserPanel_Menu.ShowHighlight = False
        Me.DataRecovery_UserPanel_Menu.Size = New System.Drawing.Size(707, 169)
        Me.DataRecovery_UserPanel_Menu.StepLine = 15
        Me.DataRecovery_UserPanel_Menu.TabIndex = 0
        Me.DataRecovery_UserPanel_Menu.Text = "Définition du menu"
        Me.DataRecovery_UserPanel_Menu.Title = "Définition du menu"
        Me.DataRecovery_UserPanel_Menu.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DataRecovery_UserPanel_Menu.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 213.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbUser, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbPassword, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 130)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(691, 28)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(181, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Utilisateur à utiliser pour le traitement:"
        '
        'swftbUser
        '
        Me.swftbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbUser.Location = New System.Drawing.Point(190, 5)
        Me.swftbUser.Name = "swftbUser"
        Me.swftbUser.Size = New System.Drawing.Size(190, 20)
        Me.swftbUser.TabIndex = 1
        '
        'swftbPassword
        '
        Me.swftbPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swftbPassword.Location = New System.Drawing.Point(481, 5)
        Me.swftbPassword.Name = "swftbPassword"
        Me.swftbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.swftbPassword.Size = New System.Drawing.Size(207, 20)
        Me.swftbPassword.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(398, 8)
        Me.Label8.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Mot de passe :"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.swftbContextMenuDataRecovery, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.swftbDescription, 1, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.swfbDataRecoverySettings, 1, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(9, 34)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 3
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(691, 97)
        Me.TableLayoutPanel14.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 13)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Nom du menu contextuel:"
        '
        'swftbContextMenuDataRecovery
        '
        Me.swftbContextMenuDataRecovery.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbContextMenuDataRecovery.Location = New System.Drawing.Point(137, 5)
        Me.swftbContextMenuDataRecovery.Name = "swftbContextMenuDataRecovery"
        Me.swftbContextMenuDataRecovery.Size = New System.Drawing.Size(551, 20)
        Me.swftbContextMenuDataRecovery.TabIndex = 1
        '
        'swftbDescription
        '
        Me.swftbDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbDescription.Location = New System.Drawing.Point(137, 35)
        Me.swftbDescription.Name = "swftbDescription"
        Me.swftbDescription.Size = New System.Drawing.Size(551, 20)
        Me.swftbDescription.TabIndex = 73
        '
        'swfbDataRecoverySettings
        '
        Me.swfbDataRecoverySettings.Image = My.Resources.Resources.Settings
        Me.swfbDataRecoverySettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbDataRecoverySettings.Location = New System.Drawing.Point(137, 63)
        Me.swfbDataRecoverySettings.Name = "swfbDataRecoverySettings"
        Me.swfbDataRecoverySettings.Size = New System.Drawing.Size(318, 26)
        Me.swfbDataRecoverySettings.TabIndex = 71
        Me.swfbDataRecoverySettings.Text = "Définir le traitement de DataRecovery"
        Me.swfbDataRecoverySettings.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 72
        Me.Label6.Text = "Description:"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Paramètres:"
        '
        'frmMenu
        '
        Me.AcceptButton = Me.swfbOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(715, 597)
        Me.Controls.Add(Me.swfbOK)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.DataRecovery_UserPanel_Access)
        Me.Controls.Add(Me.DataRecovery_UserPanel_Mode)
        Me.Controls.Add(Me.DataRecovery_UserPanel_Menu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(583, 557)
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Menu DataRecovery"
        Me.DataRecovery_UserPanel_Access.ResumeLayout(False)
        Me.DataRecovery_UserPanel_Access.PerformLayout()
        Me.DataRecovery_UserPanel_Mode.ResumeLayout(False)
        Me.DataRecovery_UserPanel_Mode.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.DataRecovery_UserPanel_Menu.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataRecovery_UserPanel_Menu As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents DataRecovery_UserPanel_Mode As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents DataRecovery_UserPanel_Access As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents swflvAccessOptionsMenuDataRecovery As Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As Windows.Forms.ColumnHeader
    Friend WithEvents TableLayoutPanel14 As Windows.Forms.TableLayoutPanel
    Private WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents swftbContextMenuDataRecovery As Windows.Forms.TextBox
    Friend WithEvents swflInfo As Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Private WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents swfcbType As Windows.Forms.ComboBox
    Friend WithEvents swfbCancel As Windows.Forms.Button
    Friend WithEvents swfbOK As Windows.Forms.Button
    Private WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents swfcbExecutionTime As Windows.Forms.ComboBox
    Private WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents swftbUser As Windows.Forms.TextBox
    Friend WithEvents swftbPassword As Windows.Forms.TextBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents swftbDescription As Windows.Forms.TextBox
    Friend WithEvents swfbDataRecoverySettings As Windows.Forms.Button
    Private WithEvents Label6 As Windows.Forms.Label
    Private WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents swflstImage As Windows.Forms.ImageList
    Friend WithEvents DateTimePicker1 As Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As Windows.Forms.Label
End Class
End Namespace

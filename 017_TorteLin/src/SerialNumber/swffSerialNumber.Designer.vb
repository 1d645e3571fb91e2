Namespace SerialNumber
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffSerialNumber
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffSerialNumber))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.upNameSerialnumber = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbAddMenuRenameChilds = New System.Windows.Forms.CheckBox()
        Me.swftbMenuRenameChilds = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbMenuRenameFiles = New System.Windows.Forms.TextBox()
        Me.swfcbAddMenuRenameFiles = New System.Windows.Forms.CheckBox()
        Me.swfupSerialOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbDrawSame3D = New System.Windows.Forms.CheckBox()
        Me.swfcbForceUpdate = New System.Windows.Forms.CheckBox()
        Me.swfcbRecurcive = New System.Windows.Forms.CheckBox()
        Me.swfcbConfirm = New System.Windows.Forms.CheckBox()
        Me.UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbNoExecute = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbVarFilter = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfcbVarFilterValue = New System.Windows.Forms.TextBox()
        Me.swfcbVarFilterName = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbExtention = New System.Windows.Forms.CheckBox()
        Me.swftxtExtention = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbSave = New System.Windows.Forms.CheckBox()
        Me.swfcbVarSave = New System.Windows.Forms.ComboBox()
        Me.swfcbUpdateRename = New System.Windows.Forms.CheckBox()
        Me.swfcbUpdateVar = New System.Windows.Forms.CheckBox()
        Me.swfupConfig = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbTakeNumberAllConfig = New System.Windows.Forms.CheckBox()
        Me.swftbConfig = New System.Windows.Forms.TextBox()
        Me.swfrbConfigName = New System.Windows.Forms.RadioButton()
        Me.swfrbAllConfig = New System.Windows.Forms.RadioButton()
        Me.swfrbFirst = New System.Windows.Forms.RadioButton()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflVarSerialNumber = New System.Windows.Forms.Label()
        Me.swfcbSerialVar = New System.Windows.Forms.ComboBox()
        Me.UcConcatFileName1 = New myPDMStandard2013.ucConcatFileName()
        Me.swflFormat = New System.Windows.Forms.Label()
        Me.swflName = New System.Windows.Forms.Label()
        Me.swftbName = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.upNameSerialnumber.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.swfupSerialOptions.SuspendLayout()
        Me.UserPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.swfupConfig.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(555, 679)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(196, 38)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(5, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(103, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.upNameSerialnumber)
        Me.Panel1.Controls.Add(Me.UserPanel3)
        Me.Panel1.Controls.Add(Me.UserPanel2)
        Me.Panel1.Location = New System.Drawing.Point(3, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(758, 666)
        Me.Panel1.TabIndex = 33
        Me.Panel1.Tag = "Auto"
        '
        'upNameSerialnumber
        '
        Me.upNameSerialnumber.AlwaysRefresh = True
        Me.upNameSerialnumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upNameSerialnumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upNameSerialnumber.BackColorTitle = System.Drawing.Color.Empty
        Me.upNameSerialnumber.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upNameSerialnumber.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upNameSerialnumber.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upNameSerialnumber.BorderWidht = 1
        Me.upNameSerialnumber.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Plain
        Me.upNameSerialnumber.Controls.Add(Me.TableLayoutPanel6)
        Me.upNameSerialnumber.Controls.Add(Me.TableLayoutPanel5)
        Me.upNameSerialnumber.Controls.Add(Me.swfupSerialOptions)
        Me.upNameSerialnumber.Expand = True
        Me.upNameSerialnumber.ExpandHight = 224
        Me.upNameSerialnumber.ForeColor = System.Drawing.Color.Black
        Me.upNameSerialnumber.Location = New System.Drawing.Point(0, 450)
        Me.upNameSerialnumber.Name = "upNameSerialnumber"
        Me.upNameSerialnumber.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.FullBorder
        Me.upNameSerialnumber.ShowHighlight = False
        Me.upNameSerialnumber.Size = New System.Drawing.Size(755, 213)
        Me.upNameSerialnumber.StepLine = 10
        Me.upNameSerialnumber.TabIndex = 32
        Me.upNameSerialnumber.Text = "Nommage des fichiers"
        Me.upNameSerialnumber.Title = "Nommage des fichiers"
        Me.upNameSerialnumber.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upNameSerialnumber.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbAddMenuRenameChilds, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.swftbMenuRenameChilds, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 63)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(749, 26)
        Me.TableLayoutPanel6.TabIndex = 23
        '
        'swfcbAddMenuRenameChilds
        '
        Me.swfcbAddMenuRenameChilds.AutoSize = True
        Me.swfcbAddMenuRenameChilds.Location = New System.Drawing.Point(3, 3)
        Me.swfcbAddMenuRenameChilds.Name = "swfcbAddMenuRenameChilds"
        Me.swfcbAddMenuRenameChilds.Size = New System.Drawing.Size(318, 17)
        Me.swfcbAddMenuRenameChilds.TabIndex = 14
        Me.swfcbAddMenuRenameChilds.Text = "Ajouter un menu pour renommer les fichiers et leurs références"
        Me.swfcbAddMenuRenameChilds.UseVisualStyleBackColor = True
        '
        'swftbMenuRenameChilds
        '
        Me.swftbMenuRenameChilds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbMenuRenameChilds.Enabled = False
        Me.swftbMenuRenameChilds.Location = New System.Drawing.Point(327, 3)
        Me.swftbMenuRenameChilds.Name = "swftbMenuRenameChilds"
        Me.swftbMenuRenameChilds.Size = New System.Drawing.Size(419, 20)
        Me.swftbMenuRenameChilds.TabIndex = 21
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.swftbMenuRenameFiles, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swfcbAddMenuRenameFiles, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 32)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(749, 26)
        Me.TableLayoutPanel5.TabIndex = 22
        '
        'swftbMenuRenameFiles
        '
        Me.swftbMenuRenameFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbMenuRenameFiles.Enabled = False
        Me.swftbMenuRenameFiles.Location = New System.Drawing.Point(289, 3)
        Me.swftbMenuRenameFiles.Name = "swftbMenuRenameFiles"
        Me.swftbMenuRenameFiles.Size = New System.Drawing.Size(457, 20)
        Me.swftbMenuRenameFiles.TabIndex = 20
        '
        'swfcbAddMenuRenameFiles
        '
        Me.swfcbAddMenuRenameFiles.AutoSize = True
        Me.swfcbAddMenuRenameFiles.Location = New System.Drawing.Point(3, 3)
        Me.swfcbAddMenuRenameFiles.Name = "swfcbAddMenuRenameFiles"
        Me.swfcbAddMenuRenameFiles.Size = New System.Drawing.Size(280, 17)
        Me.swfcbAddMenuRenameFiles.TabIndex = 13
        Me.swfcbAddMenuRenameFiles.Text = "Ajouter un menu contextuel pour renommer les fichiers"
        Me.swfcbAddMenuRenameFiles.UseVisualStyleBackColor = True
        '
        'swfupSerialOptions
        '
        Me.swfupSerialOptions.AlwaysRefresh = True
        Me.swfupSerialOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupSerialOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupSerialOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupSerialOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupSerialOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupSerialOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupSerialOptions.BorderWidht = 1
        Me.swfupSerialOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Plain
        Me.swfupSerialOptions.Controls.Add(Me.swfcbDrawSame3D)
        Me.swfupSerialOptions.Controls.Add(Me.swfcbForceUpdate)
        Me.swfupSerialOptions.Controls.Add(Me.swfcbRecurcive)
        Me.swfupSerialOptions.Controls.Add(Me.swfcbConfirm)
        Me.swfupSerialOptions.Expand = True
        Me.swfupSerialOptions.ExpandHight = 200
        Me.swfupSerialOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupSerialOptions.Location = New System.Drawing.Point(3, 91)
        Me.swfupSerialOptions.Name = "swfupSerialOptions"
        Me.swfupSerialOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swfupSerialOptions.ShowHighlight = False
        Me.swfupSerialOptions.Size = New System.Drawing.Size(749, 117)
        Me.swfupSerialOptions.StepLine = 15
        Me.swfupSerialOptions.TabIndex = 19
        Me.swfupSerialOptions.Text = "Options"
        Me.swfupSerialOptions.Title = "Options"
        Me.swfupSerialOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupSerialOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbDrawSame3D
        '
        Me.swfcbDrawSame3D.AutoSize = True
        Me.swfcbDrawSame3D.Location = New System.Drawing.Point(30, 97)
        Me.swfcbDrawSame3D.Name = "swfcbDrawSame3D"
        Me.swfcbDrawSame3D.Size = New System.Drawing.Size(285, 17)
        Me.swfcbDrawSame3D.TabIndex = 31
        Me.swfcbDrawSame3D.Text = "Renommer les mises en plan avec SerialNumber du 3D"
        Me.swfcbDrawSame3D.UseVisualStyleBackColor = True
        '
        'swfcbForceUpdate
        '
        Me.swfcbForceUpdate.AutoSize = True
        Me.swfcbForceUpdate.Location = New System.Drawing.Point(30, 75)
        Me.swfcbForceUpdate.Name = "swfcbForceUpdate"
        Me.swfcbForceUpdate.Size = New System.Drawing.Size(394, 17)
        Me.swfcbForceUpdate.TabIndex = 24
        Me.swfcbForceUpdate.Text = "Recalculer le SerialNumber lors du renommage (Modification SQL uniquement)"
        Me.swfcbForceUpdate.UseVisualStyleBackColor = True
        '
        'swfcbRecurcive
        '
        Me.swfcbRecurcive.AutoSize = True
        Me.swfcbRecurcive.Location = New System.Drawing.Point(30, 52)
        Me.swfcbRecurcive.Name = "swfcbRecurcive"
        Me.swfcbRecurcive.Size = New System.Drawing.Size(288, 17)
        Me.swfcbRecurcive.TabIndex = 23
        Me.swfcbRecurcive.Text = "Récurcivité des dossiers (Lancement depuis un dossier)"
        Me.swfcbRecurcive.UseVisualStyleBackColor = True
        '
        'swfcbConfirm
        '
        Me.swfcbConfirm.AutoSize = True
        Me.swfcbConfirm.Location = New System.Drawing.Point(30, 29)
        Me.swfcbConfirm.Name = "swfcbConfirm"
        Me.swfcbConfirm.Size = New System.Drawing.Size(195, 17)
        Me.swfcbConfirm.TabIndex = 14
        Me.swfcbConfirm.Text = "Demander confirmation à l'utilisateur"
        Me.swfcbConfirm.UseVisualStyleBackColor = True
        '
        'UserPanel3
        '
        Me.UserPanel3.AlwaysRefresh = True
        Me.UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel3.BorderWidht = 1
        Me.UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Plain
        Me.UserPanel3.Controls.Add(Me.swfcbNoExecute)
        Me.UserPanel3.Controls.Add(Me.TableLayoutPanel4)
        Me.UserPanel3.Controls.Add(Me.TableLayoutPanel3)
        Me.UserPanel3.Controls.Add(Me.TableLayoutPanel2)
        Me.UserPanel3.Controls.Add(Me.swfcbUpdateRename)
        Me.UserPanel3.Controls.Add(Me.swfcbUpdateVar)
        Me.UserPanel3.Controls.Add(Me.swfupConfig)
        Me.UserPanel3.Expand = True
        Me.UserPanel3.ExpandHight = 224
        Me.UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.UserPanel3.Location = New System.Drawing.Point(0, 130)
        Me.UserPanel3.Name = "UserPanel3"
        Me.UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.FullBorder
        Me.UserPanel3.ShowHighlight = False
        Me.UserPanel3.Size = New System.Drawing.Size(755, 314)
        Me.UserPanel3.StepLine = 10
        Me.UserPanel3.TabIndex = 31
        Me.UserPanel3.Text = "Options"
        Me.UserPanel3.Title = "Options"
        Me.UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbNoExecute
        '
        Me.swfcbNoExecute.AutoSize = True
        Me.swfcbNoExecute.Location = New System.Drawing.Point(9, 118)
        Me.swfcbNoExecute.Name = "swfcbNoExecute"
        Me.swfcbNoExecute.Size = New System.Drawing.Size(244, 17)
        Me.swfcbNoExecute.TabIndex = 31
        Me.swfcbNoExecute.Text = "Ne pas exécuter le SerialNumber à l'archivage"
        Me.swfcbNoExecute.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.swfcbVarFilter, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(8, 58)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(740, 30)
        Me.TableLayoutPanel4.TabIndex = 30
        '
        'swfcbVarFilter
        '
        Me.swfcbVarFilter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbVarFilter.AutoSize = True
        Me.swfcbVarFilter.Location = New System.Drawing.Point(3, 6)
        Me.swfcbVarFilter.Name = "swfcbVarFilter"
        Me.swfcbVarFilter.Size = New System.Drawing.Size(135, 17)
        Me.swfcbVarFilter.TabIndex = 23
        Me.swfcbVarFilter.Text = "Exécuter si la variable :"
        Me.swfcbVarFilter.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.swfcbVarFilterValue)
        Me.Panel2.Controls.Add(Me.swfcbVarFilterName)
        Me.Panel2.Location = New System.Drawing.Point(144, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(593, 23)
        Me.Panel2.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(191, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "="
        '
        'swfcbVarFilterValue
        '
        Me.swfcbVarFilterValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVarFilterValue.Location = New System.Drawing.Point(210, 1)
        Me.swfcbVarFilterValue.Name = "swfcbVarFilterValue"
        Me.swfcbVarFilterValue.Size = New System.Drawing.Size(383, 20)
        Me.swfcbVarFilterValue.TabIndex = 26
        '
        'swfcbVarFilterName
        '
        Me.swfcbVarFilterName.FormattingEnabled = True
        Me.swfcbVarFilterName.Location = New System.Drawing.Point(0, 1)
        Me.swfcbVarFilterName.Name = "swfcbVarFilterName"
        Me.swfcbVarFilterName.Size = New System.Drawing.Size(185, 21)
        Me.swfcbVarFilterName.TabIndex = 25
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbExtention, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swftxtExtention, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(8, 30)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(740, 26)
        Me.TableLayoutPanel3.TabIndex = 29
        '
        'swfcbExtention
        '
        Me.swfcbExtention.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfcbExtention.AutoSize = True
        Me.swfcbExtention.Location = New System.Drawing.Point(3, 4)
        Me.swfcbExtention.Name = "swfcbExtention"
        Me.swfcbExtention.Size = New System.Drawing.Size(291, 17)
        Me.swfcbExtention.TabIndex = 20
        Me.swfcbExtention.Text = "Exécuter pour les fichiers avec les extensions suivantes:"
        Me.swfcbExtention.UseVisualStyleBackColor = True
        '
        'swftxtExtention
        '
        Me.swftxtExtention.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtExtention.Location = New System.Drawing.Point(300, 3)
        Me.swftxtExtention.Name = "swftxtExtention"
        Me.swftxtExtention.Size = New System.Drawing.Size(437, 20)
        Me.swftxtExtention.TabIndex = 21
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbSave, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbVarSave, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 90)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(740, 26)
        Me.TableLayoutPanel2.TabIndex = 29
        '
        'swfcbSave
        '
        Me.swfcbSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfcbSave.AutoSize = True
        Me.swfcbSave.Enabled = False
        Me.swfcbSave.Location = New System.Drawing.Point(3, 4)
        Me.swfcbSave.Name = "swfcbSave"
        Me.swfcbSave.Size = New System.Drawing.Size(279, 17)
        Me.swfcbSave.TabIndex = 12
        Me.swfcbSave.Text = "Sauvegarder la valeur du compteur dans une variable"
        Me.swfcbSave.UseVisualStyleBackColor = True
        '
        'swfcbVarSave
        '
        Me.swfcbVarSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVarSave.Enabled = False
        Me.swfcbVarSave.FormattingEnabled = True
        Me.swfcbVarSave.Location = New System.Drawing.Point(288, 3)
        Me.swfcbVarSave.Name = "swfcbVarSave"
        Me.swfcbVarSave.Size = New System.Drawing.Size(449, 21)
        Me.swfcbVarSave.TabIndex = 13
        '
        'swfcbUpdateRename
        '
        Me.swfcbUpdateRename.AutoSize = True
        Me.swfcbUpdateRename.Location = New System.Drawing.Point(10, 164)
        Me.swfcbUpdateRename.Name = "swfcbUpdateRename"
        Me.swfcbUpdateRename.Size = New System.Drawing.Size(486, 17)
        Me.swfcbUpdateRename.TabIndex = 22
        Me.swfcbUpdateRename.Text = "Recalculer la valeur du SerialNumber lors d'un renommage manuel (Modification SQL " &
    "uniquement)"
        Me.swfcbUpdateRename.UseVisualStyleBackColor = True
        '
        'swfcbUpdateVar
        '
        Me.swfcbUpdateVar.AutoSize = True
        Me.swfcbUpdateVar.Location = New System.Drawing.Point(9, 141)
        Me.swfcbUpdateVar.Name = "swfcbUpdateVar"
        Me.swfcbUpdateVar.Size = New System.Drawing.Size(299, 17)
        Me.swfcbUpdateVar.TabIndex = 19
        Me.swfcbUpdateVar.Text = "Recalculer la valeur du SerialNumber à chaque archivage"
        Me.swfcbUpdateVar.UseVisualStyleBackColor = True
        '
        'swfupConfig
        '
        Me.swfupConfig.AlwaysRefresh = True
        Me.swfupConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupConfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupConfig.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupConfig.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupConfig.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupConfig.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupConfig.BorderWidht = 1
        Me.swfupConfig.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Plain
        Me.swfupConfig.Controls.Add(Me.swfcbTakeNumberAllConfig)
        Me.swfupConfig.Controls.Add(Me.swftbConfig)
        Me.swfupConfig.Controls.Add(Me.swfrbConfigName)
        Me.swfupConfig.Controls.Add(Me.swfrbAllConfig)
        Me.swfupConfig.Controls.Add(Me.swfrbFirst)
        Me.swfupConfig.Expand = True
        Me.swfupConfig.ExpandHight = 200
        Me.swfupConfig.ForeColor = System.Drawing.Color.Black
        Me.swfupConfig.Location = New System.Drawing.Point(3, 187)
        Me.swfupConfig.Name = "swfupConfig"
        Me.swfupConfig.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swfupConfig.ShowHighlight = False
        Me.swfupConfig.Size = New System.Drawing.Size(745, 124)
        Me.swfupConfig.StepLine = 15
        Me.swfupConfig.TabIndex = 18
        Me.swfupConfig.Text = "lecture des variables"
        Me.swfupConfig.Title = "lecture des variables"
        Me.swfupConfig.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupConfig.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbTakeNumberAllConfig
        '
        Me.swfcbTakeNumberAllConfig.AutoSize = True
        Me.swfcbTakeNumberAllConfig.Location = New System.Drawing.Point(61, 100)
        Me.swfcbTakeNumberAllConfig.Name = "swfcbTakeNumberAllConfig"
        Me.swfcbTakeNumberAllConfig.Size = New System.Drawing.Size(288, 17)
        Me.swfcbTakeNumberAllConfig.TabIndex = 32
        Me.swfcbTakeNumberAllConfig.Text = "Prendre un nouveau numéro pour chaque configuration"
        Me.swfcbTakeNumberAllConfig.UseVisualStyleBackColor = True
        '
        'swftbConfig
        '
        Me.swftbConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbConfig.Location = New System.Drawing.Point(210, 53)
        Me.swftbConfig.Name = "swftbConfig"
        Me.swftbConfig.Size = New System.Drawing.Size(524, 20)
        Me.swftbConfig.TabIndex = 17
        '
        'swfrbConfigName
        '
        Me.swfrbConfigName.AutoSize = True
        Me.swfrbConfigName.Location = New System.Drawing.Point(32, 53)
        Me.swfrbConfigName.Name = "swfrbConfigName"
        Me.swfrbConfigName.Size = New System.Drawing.Size(136, 17)
        Me.swfrbConfigName.TabIndex = 16
        Me.swfrbConfigName.Text = "Configuration nommée :"
        Me.swfrbConfigName.UseVisualStyleBackColor = True
        '
        'swfrbAllConfig
        '
        Me.swfrbAllConfig.AutoSize = True
        Me.swfrbAllConfig.Location = New System.Drawing.Point(32, 76)
        Me.swfrbAllConfig.Name = "swfrbAllConfig"
        Me.swfrbAllConfig.Size = New System.Drawing.Size(143, 17)
        Me.swfrbAllConfig.TabIndex = 15
        Me.swfrbAllConfig.Text = "Toutes les configurations"
        Me.swfrbAllConfig.UseVisualStyleBackColor = True
        '
        'swfrbFirst
        '
        Me.swfrbFirst.AutoSize = True
        Me.swfrbFirst.Checked = True
        Me.swfrbFirst.Location = New System.Drawing.Point(32, 30)
        Me.swfrbFirst.Name = "swfrbFirst"
        Me.swfrbFirst.Size = New System.Drawing.Size(130, 17)
        Me.swfrbFirst.TabIndex = 15
        Me.swfrbFirst.TabStop = True
        Me.swfrbFirst.Text = "Première configuration"
        Me.swfrbFirst.UseVisualStyleBackColor = True
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Plain
        Me.UserPanel2.Controls.Add(Me.swflVarSerialNumber)
        Me.UserPanel2.Controls.Add(Me.swfcbSerialVar)
        Me.UserPanel2.Controls.Add(Me.UcConcatFileName1)
        Me.UserPanel2.Controls.Add(Me.swflFormat)
        Me.UserPanel2.Controls.Add(Me.swflName)
        Me.UserPanel2.Controls.Add(Me.swftbName)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BottomBorder
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(755, 124)
        Me.UserPanel2.StepLine = 10
        Me.UserPanel2.TabIndex = 30
        Me.UserPanel2.Text = "Composition du numéro de série"
        Me.UserPanel2.Title = "Composition du numéro de série"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swflVarSerialNumber
        '
        Me.swflVarSerialNumber.AutoSize = True
        Me.swflVarSerialNumber.Location = New System.Drawing.Point(15, 96)
        Me.swflVarSerialNumber.Name = "swflVarSerialNumber"
        Me.swflVarSerialNumber.Size = New System.Drawing.Size(51, 13)
        Me.swflVarSerialNumber.TabIndex = 25
        Me.swflVarSerialNumber.Text = "Variable :"
        '
        'swfcbSerialVar
        '
        Me.swfcbSerialVar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbSerialVar.FormattingEnabled = True
        Me.swfcbSerialVar.Location = New System.Drawing.Point(91, 93)
        Me.swfcbSerialVar.Name = "swfcbSerialVar"
        Me.swfcbSerialVar.Size = New System.Drawing.Size(657, 21)
        Me.swfcbSerialVar.TabIndex = 24
        '
        'UcConcatFileName1
        '
        Me.UcConcatFileName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName1.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.NotChecked
        Me.UcConcatFileName1.Location = New System.Drawing.Point(91, 60)
        Me.UcConcatFileName1.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName1.mcShowFirstSonVar = False
        Me.UcConcatFileName1.mcShowFixValue = False
        Me.UcConcatFileName1.mcShowListCounter = False
        Me.UcConcatFileName1.mcShowPDMVar = False
        Me.UcConcatFileName1.mcShowPDMVarFolder = False
        Me.UcConcatFileName1.mcShowSysVar = False
        Me.UcConcatFileName1.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName1.Name = "UcConcatFileName1"
        Me.UcConcatFileName1.ShowAddNewFileExtension = False
        Me.UcConcatFileName1.ShowConfiguration = False
        Me.UcConcatFileName1.ShowLayer = False
        Me.UcConcatFileName1.Size = New System.Drawing.Size(657, 30)
        Me.UcConcatFileName1.TabIndex = 14
        Me.UcConcatFileName1.TextValue = ""
        Me.UcConcatFileName1.TextValueWithIDCounter = ""
        '
        'swflFormat
        '
        Me.swflFormat.AutoSize = True
        Me.swflFormat.Location = New System.Drawing.Point(15, 64)
        Me.swflFormat.Name = "swflFormat"
        Me.swflFormat.Size = New System.Drawing.Size(40, 13)
        Me.swflFormat.TabIndex = 10
        Me.swflFormat.Text = "Valeur:"
        '
        'swflName
        '
        Me.swflName.AutoSize = True
        Me.swflName.Location = New System.Drawing.Point(15, 37)
        Me.swflName.Name = "swflName"
        Me.swflName.Size = New System.Drawing.Size(32, 13)
        Me.swflName.TabIndex = 1
        Me.swflName.Text = "Nom:"
        '
        'swftbName
        '
        Me.swftbName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbName.Location = New System.Drawing.Point(91, 34)
        Me.swftbName.Name = "swftbName"
        Me.swftbName.Size = New System.Drawing.Size(657, 20)
        Me.swftbName.TabIndex = 1
        '
        'swffSerialNumber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(763, 721)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1078, 910)
        Me.MinimumSize = New System.Drawing.Size(600, 500)
        Me.Name = "swffSerialNumber"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "swffSerialNumber"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.upNameSerialnumber.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.swfupSerialOptions.ResumeLayout(False)
        Me.swfupSerialOptions.PerformLayout()
        Me.UserPanel3.ResumeLayout(False)
        Me.UserPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.swfupConfig.ResumeLayout(False)
        Me.swfupConfig.PerformLayout()
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflName As Label
    Friend WithEvents swftbName As TextBox
    Friend WithEvents swflFormat As Label
    Friend WithEvents swfcbVarSave As ComboBox
    Friend WithEvents swfcbSave As CheckBox
    Friend WithEvents UcConcatFileName1 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swftbConfig As TextBox
    Friend WithEvents swfrbConfigName As RadioButton
    Friend WithEvents swfrbFirst As RadioButton
    Friend WithEvents swfupConfig As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents upNameSerialnumber As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbMenuRenameChilds As TextBox
    Friend WithEvents swftbMenuRenameFiles As TextBox
    Friend WithEvents swfupSerialOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbAddMenuRenameChilds As CheckBox
    Friend WithEvents swfcbAddMenuRenameFiles As CheckBox
    Friend WithEvents swfcbRecurcive As CheckBox
    Friend WithEvents swfcbConfirm As CheckBox
    Friend WithEvents swfcbSerialVar As ComboBox
    Friend WithEvents swflVarSerialNumber As Label
    Friend WithEvents swfcbUpdateVar As CheckBox
    Friend WithEvents swfcbForceUpdate As CheckBox
    Friend WithEvents swfrbAllConfig As RadioButton
    Friend WithEvents swftxtExtention As TextBox
    Friend WithEvents swfcbExtention As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents swfcbUpdateRename As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents swfcbVarFilterValue As TextBox
    Friend WithEvents swfcbVarFilterName As ComboBox
    Friend WithEvents swfcbVarFilter As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents swfcbDrawSame3D As CheckBox
    Friend WithEvents swfcbNoExecute As CheckBox
    Friend WithEvents swfcbTakeNumberAllConfig As CheckBox
End Class
End Namespace

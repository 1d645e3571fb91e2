<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffOptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tlpPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.upSaveCounter = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.upSmartCounterWeb = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfbRefreshToken = New System.Windows.Forms.Button()
        Me.swflCompanyName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfpbLoading = New System.Windows.Forms.PictureBox()
        Me.swflWebCounterAvailable = New System.Windows.Forms.Label()
        Me.swfbWebToXml = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.swfbXmlToWeb = New System.Windows.Forms.Button()
        Me.swfrbWeb = New System.Windows.Forms.RadioButton()
        Me.upXML = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.swftxtPathCounters = New System.Windows.Forms.TextBox()
        Me.swflPathXML = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.swfrbXML = New System.Windows.Forms.RadioButton()
        Me.swfbBrowse = New System.Windows.Forms.Button()
        Me.upSQL = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelSQL = New System.Windows.Forms.Panel()
        Me.swftbTestConnexionSQL = New System.Windows.Forms.Button()
        Me.swfbSelectPathLogs = New System.Windows.Forms.Button()
        Me.swflPathLogsSQL = New System.Windows.Forms.Label()
        Me.swftbPathLogsSQL = New System.Windows.Forms.TextBox()
        Me.swfbSQLToXML = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfbXmlToSQL = New System.Windows.Forms.Button()
        Me.swflSQLPassWord = New System.Windows.Forms.Label()
        Me.swflUserSQL = New System.Windows.Forms.Label()
        Me.swflDatabaseName = New System.Windows.Forms.Label()
        Me.swflServerName = New System.Windows.Forms.Label()
        Me.swftxtPassWordSQL = New System.Windows.Forms.TextBox()
        Me.swftxtUserSQL = New System.Windows.Forms.TextBox()
        Me.swftxtDatabaseName = New System.Windows.Forms.TextBox()
        Me.swftxtServerName = New System.Windows.Forms.TextBox()
        Me.swfrbSQL = New System.Windows.Forms.RadioButton()
        Me.upOption = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swfnudWarning = New System.Windows.Forms.NumericUpDown()
        Me.swfcbWarning = New System.Windows.Forms.CheckBox()
        Me.swfcbCreateReport = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.swfttWebCounter = New System.Windows.Forms.ToolTip()
        Me.upSQLite = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.swfrbSQLite = New System.Windows.Forms.RadioButton()
        Me.swfbExportSQLiteToXML = New System.Windows.Forms.Button()
        Me.swfbXMLtoSQLite = New System.Windows.Forms.Button()
        Me.swftbNameSQLite = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swftbPathSQLite = New System.Windows.Forms.TextBox()
        Me.swflPathSQlite = New System.Windows.Forms.Label()
        Me.swfbBrowse2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tlpPanel.SuspendLayout()
        Me.upSaveCounter.SuspendLayout()
        Me.upSmartCounterWeb.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.swfpbLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.upXML.SuspendLayout()
        Me.upSQL.SuspendLayout()
        Me.PanelSQL.SuspendLayout()
        Me.upOption.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.swfnudWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.upSQLite.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(404, 490)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(216, 38)
        Me.TableLayoutPanel1.TabIndex = 38
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(102, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(111, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(102, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'tlpPanel
        '
        Me.tlpPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpPanel.ColumnCount = 1
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPanel.Controls.Add(Me.upSaveCounter, 0, 0)
        Me.tlpPanel.Controls.Add(Me.upOption, 0, 1)
        Me.tlpPanel.Location = New System.Drawing.Point(1, 5)
        Me.tlpPanel.Name = "tlpPanel"
        Me.tlpPanel.RowCount = 2
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPanel.Size = New System.Drawing.Size(625, 476)
        Me.tlpPanel.TabIndex = 39
        '
        'upSaveCounter
        '
        Me.upSaveCounter.AlwaysRefresh = False
        Me.upSaveCounter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upSaveCounter.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upSaveCounter.BackColorTitle = System.Drawing.Color.Empty
        Me.upSaveCounter.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upSaveCounter.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upSaveCounter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upSaveCounter.BorderWidht = 1
        Me.upSaveCounter.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.upSaveCounter.Controls.Add(Me.upSmartCounterWeb)
        Me.upSaveCounter.Controls.Add(Me.upXML)
        Me.upSaveCounter.Controls.Add(Me.upSQL)
        Me.upSaveCounter.Expand = True
        Me.upSaveCounter.ExpandHight = 200
        Me.upSaveCounter.ForeColor = System.Drawing.Color.Black
        Me.upSaveCounter.Location = New System.Drawing.Point(3, 3)
        Me.upSaveCounter.Name = "upSaveCounter"
        Me.upSaveCounter.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.upSaveCounter.ShowHighlight = False
        Me.upSaveCounter.Size = New System.Drawing.Size(619, 382)
        Me.upSaveCounter.StepLine = 15
        Me.upSaveCounter.TabIndex = 37
        Me.upSaveCounter.Tag = "Auto"
        Me.upSaveCounter.Text = "Sauvegarde des compteurs"
        Me.upSaveCounter.Title = "Sauvegarde des compteurs"
        Me.upSaveCounter.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upSaveCounter.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'upSmartCounterWeb
        '
        Me.upSmartCounterWeb.AlwaysRefresh = False
        Me.upSmartCounterWeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upSmartCounterWeb.BackColorTitle = System.Drawing.Color.Empty
        Me.upSmartCounterWeb.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upSmartCounterWeb.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upSmartCounterWeb.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upSmartCounterWeb.BorderWidht = 1
        Me.upSmartCounterWeb.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.upSmartCounterWeb.Controls.Add(Me.TableLayoutPanel3)
        Me.upSmartCounterWeb.Controls.Add(Me.Panel1)
        Me.upSmartCounterWeb.Controls.Add(Me.swfrbWeb)
        Me.upSmartCounterWeb.Expand = True
        Me.upSmartCounterWeb.ExpandHight = 120
        Me.upSmartCounterWeb.Location = New System.Drawing.Point(8, 321)
        Me.upSmartCounterWeb.Name = "upSmartCounterWeb"
        Me.upSmartCounterWeb.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.SingleBorder
        Me.upSmartCounterWeb.ShowHighlight = False
        Me.upSmartCounterWeb.Size = New System.Drawing.Size(605, 120)
        Me.upSmartCounterWeb.StepLine = 10
        Me.upSmartCounterWeb.TabIndex = 50
        Me.upSmartCounterWeb.Title = ""
        Me.upSmartCounterWeb.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upSmartCounterWeb.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.swfbRefreshToken, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swflCompanyName, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(182, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(420, 28)
        Me.TableLayoutPanel3.TabIndex = 51
        '
        'swfbRefreshToken
        '
        Me.swfbRefreshToken.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbRefreshToken.Image = CType(resources.GetObject("swfbRefreshToken.Image"), System.Drawing.Image)
        Me.swfbRefreshToken.Location = New System.Drawing.Point(389, 3)
        Me.swfbRefreshToken.Name = "swfbRefreshToken"
        Me.swfbRefreshToken.Size = New System.Drawing.Size(22, 22)
        Me.swfbRefreshToken.TabIndex = 50
        Me.swfbRefreshToken.UseVisualStyleBackColor = True
        '
        'swflCompanyName
        '
        Me.swflCompanyName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.swflCompanyName.AutoSize = True
        Me.swflCompanyName.Location = New System.Drawing.Point(308, 7)
        Me.swflCompanyName.Name = "swflCompanyName"
        Me.swflCompanyName.Size = New System.Drawing.Size(69, 13)
        Me.swflCompanyName.TabIndex = 51
        Me.swflCompanyName.Text = "Compagnie : " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.swfpbLoading)
        Me.Panel1.Controls.Add(Me.swflWebCounterAvailable)
        Me.Panel1.Controls.Add(Me.swfbWebToXml)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.swfbXmlToWeb)
        Me.Panel1.Location = New System.Drawing.Point(32, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(573, 82)
        Me.Panel1.TabIndex = 46
        '
        'swfpbLoading
        '
        Me.swfpbLoading.BackColor = System.Drawing.Color.Transparent
        Me.swfpbLoading.Image = CType(resources.GetObject("swfpbLoading.Image"), System.Drawing.Image)
        Me.swfpbLoading.InitialImage = CType(resources.GetObject("swfpbLoading.InitialImage"), System.Drawing.Image)
        Me.swfpbLoading.Location = New System.Drawing.Point(251, -5)
        Me.swfpbLoading.Name = "swfpbLoading"
        Me.swfpbLoading.Size = New System.Drawing.Size(109, 89)
        Me.swfpbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.swfpbLoading.TabIndex = 50
        Me.swfpbLoading.TabStop = False
        Me.swfpbLoading.Visible = False
        '
        'swflWebCounterAvailable
        '
        Me.swflWebCounterAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflWebCounterAvailable.AutoSize = True
        Me.swflWebCounterAvailable.Font = New System.Drawing.Font("Microsoft Tai Le", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflWebCounterAvailable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swflWebCounterAvailable.Location = New System.Drawing.Point(106, 5)
        Me.swflWebCounterAvailable.Name = "swflWebCounterAvailable"
        Me.swflWebCounterAvailable.Size = New System.Drawing.Size(354, 14)
        Me.swflWebCounterAvailable.TabIndex = 46
        Me.swflWebCounterAvailable.Text = "Vous pouvez maintenant ajouter vos compteurs dans SmartCounter"
        Me.swflWebCounterAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swfbWebToXml
        '
        Me.swfbWebToXml.Location = New System.Drawing.Point(284, 23)
        Me.swfbWebToXml.Name = "swfbWebToXml"
        Me.swfbWebToXml.Size = New System.Drawing.Size(220, 26)
        Me.swfbWebToXml.TabIndex = 45
        Me.swfbWebToXml.Text = "Export de la base au format XML"
        Me.swfbWebToXml.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(3, 189)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(567, 26)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "La licence SQL livrée avec PDM ne vous permet pas de créer une autre base de donn" & _
    "ée." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Vous devez utiliser une autre instance avec par exemple un SQL expr" & _
    "ess edition" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'swfbXmlToWeb
        '
        Me.swfbXmlToWeb.Location = New System.Drawing.Point(58, 23)
        Me.swfbXmlToWeb.Name = "swfbXmlToWeb"
        Me.swfbXmlToWeb.Size = New System.Drawing.Size(220, 26)
        Me.swfbXmlToWeb.TabIndex = 44
        Me.swfbXmlToWeb.Text = "Import d'un XML dans la base en ligne"
        Me.swfbXmlToWeb.UseVisualStyleBackColor = True
        '
        'swfrbWeb
        '
        Me.swfrbWeb.AutoSize = True
        Me.swfrbWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbWeb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbWeb.Location = New System.Drawing.Point(30, 3)
        Me.swfrbWeb.Name = "swfrbWeb"
        Me.swfrbWeb.Size = New System.Drawing.Size(146, 22)
        Me.swfrbWeb.TabIndex = 34
        Me.swfrbWeb.Text = "Compteur en ligne"
        Me.swfrbWeb.UseVisualStyleBackColor = True
        '
        'upXML
        '
        Me.upXML.AlwaysRefresh = False
        Me.upXML.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upXML.BackColorTitle = System.Drawing.Color.Empty
        Me.upXML.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upXML.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upXML.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upXML.BorderWidht = 1
        Me.upXML.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.upXML.Controls.Add(Me.swftxtPathCounters)
        Me.upXML.Controls.Add(Me.swflPathXML)
        Me.upXML.Controls.Add(Me.Button3)
        Me.upXML.Controls.Add(Me.swfrbXML)
        Me.upXML.Controls.Add(Me.swfbBrowse)
        Me.upXML.Expand = True
        Me.upXML.ExpandHight = 74
        Me.upXML.Location = New System.Drawing.Point(8, 32)
        Me.upXML.Name = "upXML"
        Me.upXML.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.SingleBorder
        Me.upXML.ShowHighlight = False
        Me.upXML.Size = New System.Drawing.Size(602, 66)
        Me.upXML.StepLine = 10
        Me.upXML.TabIndex = 47
        Me.upXML.Title = ""
        Me.upXML.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upXML.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swftxtPathCounters
        '
        Me.swftxtPathCounters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtPathCounters.Location = New System.Drawing.Point(118, 37)
        Me.swftxtPathCounters.Name = "swftxtPathCounters"
        Me.swftxtPathCounters.Size = New System.Drawing.Size(403, 20)
        Me.swftxtPathCounters.TabIndex = 1
        '
        'swflPathXML
        '
        Me.swflPathXML.AutoSize = True
        Me.swflPathXML.Location = New System.Drawing.Point(27, 40)
        Me.swflPathXML.Name = "swflPathXML"
        Me.swflPathXML.Size = New System.Drawing.Size(74, 13)
        Me.swflPathXML.TabIndex = 43
        Me.swflPathXML.Text = "Emplacement:"
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(566, 33)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(33, 26)
        Me.Button3.TabIndex = 32
        Me.Button3.UseVisualStyleBackColor = True
        '
        'swfrbXML
        '
        Me.swfrbXML.AutoSize = True
        Me.swfrbXML.Checked = True
        Me.swfrbXML.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbXML.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbXML.Location = New System.Drawing.Point(30, 3)
        Me.swfrbXML.Name = "swfrbXML"
        Me.swfrbXML.Size = New System.Drawing.Size(105, 22)
        Me.swfrbXML.TabIndex = 33
        Me.swfrbXML.TabStop = True
        Me.swfrbXML.Text = "Fichier XML"
        Me.swfrbXML.UseVisualStyleBackColor = True
        '
        'swfbBrowse
        '
        Me.swfbBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbBrowse.Image = CType(resources.GetObject("swfbBrowse.Image"), System.Drawing.Image)
        Me.swfbBrowse.Location = New System.Drawing.Point(527, 33)
        Me.swfbBrowse.Name = "swfbBrowse"
        Me.swfbBrowse.Size = New System.Drawing.Size(33, 26)
        Me.swfbBrowse.TabIndex = 32
        Me.swfbBrowse.UseVisualStyleBackColor = True
        '
        'upSQL
        '
        Me.upSQL.AlwaysRefresh = False
        Me.upSQL.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upSQL.BackColorTitle = System.Drawing.Color.Empty
        Me.upSQL.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upSQL.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upSQL.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upSQL.BorderWidht = 1
        Me.upSQL.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.upSQL.Controls.Add(Me.Label3)
        Me.upSQL.Controls.Add(Me.PanelSQL)
        Me.upSQL.Controls.Add(Me.swfrbSQL)
        Me.upSQL.Expand = True
        Me.upSQL.ExpandHight = 212
        Me.upSQL.Location = New System.Drawing.Point(8, 104)
        Me.upSQL.Name = "upSQL"
        Me.upSQL.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.SingleBorder
        Me.upSQL.ShowHighlight = False
        Me.upSQL.Size = New System.Drawing.Size(605, 212)
        Me.upSQL.StepLine = 10
        Me.upSQL.TabIndex = 49
        Me.upSQL.Title = ""
        Me.upSQL.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upSQL.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(206, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(225, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "la connexion doit être vaildée pour continuer..."
        Me.Label3.Visible = False
        '
        'PanelSQL
        '
        Me.PanelSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSQL.Controls.Add(Me.swftbTestConnexionSQL)
        Me.PanelSQL.Controls.Add(Me.swfbSelectPathLogs)
        Me.PanelSQL.Controls.Add(Me.swflPathLogsSQL)
        Me.PanelSQL.Controls.Add(Me.swftbPathLogsSQL)
        Me.PanelSQL.Controls.Add(Me.swfbSQLToXML)
        Me.PanelSQL.Controls.Add(Me.Label1)
        Me.PanelSQL.Controls.Add(Me.swfbXmlToSQL)
        Me.PanelSQL.Controls.Add(Me.swflSQLPassWord)
        Me.PanelSQL.Controls.Add(Me.swflUserSQL)
        Me.PanelSQL.Controls.Add(Me.swflDatabaseName)
        Me.PanelSQL.Controls.Add(Me.swflServerName)
        Me.PanelSQL.Controls.Add(Me.swftxtPassWordSQL)
        Me.PanelSQL.Controls.Add(Me.swftxtUserSQL)
        Me.PanelSQL.Controls.Add(Me.swftxtDatabaseName)
        Me.PanelSQL.Controls.Add(Me.swftxtServerName)
        Me.PanelSQL.Location = New System.Drawing.Point(26, 30)
        Me.PanelSQL.Name = "PanelSQL"
        Me.PanelSQL.Size = New System.Drawing.Size(573, 233)
        Me.PanelSQL.TabIndex = 46
        '
        'swftbTestConnexionSQL
        '
        Me.swftbTestConnexionSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbTestConnexionSQL.Image = My.Resources.Resources._2023_01_26_111314
        Me.swftbTestConnexionSQL.Location = New System.Drawing.Point(517, 85)
        Me.swftbTestConnexionSQL.Name = "swftbTestConnexionSQL"
        Me.swftbTestConnexionSQL.Size = New System.Drawing.Size(33, 26)
        Me.swftbTestConnexionSQL.TabIndex = 49
        Me.swftbTestConnexionSQL.UseVisualStyleBackColor = True
        '
        'swfbSelectPathLogs
        '
        Me.swfbSelectPathLogs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbSelectPathLogs.Location = New System.Drawing.Point(517, 113)
        Me.swfbSelectPathLogs.Name = "swfbSelectPathLogs"
        Me.swfbSelectPathLogs.Size = New System.Drawing.Size(33, 26)
        Me.swfbSelectPathLogs.TabIndex = 48
        Me.swfbSelectPathLogs.Text = "..."
        Me.swfbSelectPathLogs.UseVisualStyleBackColor = True
        '
        'swflPathLogsSQL
        '
        Me.swflPathLogsSQL.AutoSize = True
        Me.swflPathLogsSQL.Location = New System.Drawing.Point(3, 118)
        Me.swflPathLogsSQL.Name = "swflPathLogsSQL"
        Me.swflPathLogsSQL.Size = New System.Drawing.Size(96, 13)
        Me.swflPathLogsSQL.TabIndex = 47
        Me.swflPathLogsSQL.Text = "Emplacement logs:"
        '
        'swftbPathLogsSQL
        '
        Me.swftbPathLogsSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPathLogsSQL.Location = New System.Drawing.Point(106, 115)
        Me.swftbPathLogsSQL.Name = "swftbPathLogsSQL"
        Me.swftbPathLogsSQL.Size = New System.Drawing.Size(405, 20)
        Me.swftbPathLogsSQL.TabIndex = 46
        '
        'swfbSQLToXML
        '
        Me.swfbSQLToXML.Location = New System.Drawing.Point(349, 154)
        Me.swfbSQLToXML.Name = "swfbSQLToXML"
        Me.swfbSQLToXML.Size = New System.Drawing.Size(200, 26)
        Me.swfbSQLToXML.TabIndex = 45
        Me.swfbSQLToXML.Text = "Export de la base au format XML"
        Me.swfbSQLToXML.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(3, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(567, 26)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "La licence SQL livrée avec PDM ne vous permet pas de créer une autre base de donn" & _
    "ée." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Vous devez utiliser une autre instance avec par exemple un SQL expr" & _
    "ess edition" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'swfbXmlToSQL
        '
        Me.swfbXmlToSQL.Location = New System.Drawing.Point(106, 155)
        Me.swfbXmlToSQL.Name = "swfbXmlToSQL"
        Me.swfbXmlToSQL.Size = New System.Drawing.Size(200, 26)
        Me.swfbXmlToSQL.TabIndex = 44
        Me.swfbXmlToSQL.Text = "Import d'un XML dans la base SQL"
        Me.swfbXmlToSQL.UseVisualStyleBackColor = True
        '
        'swflSQLPassWord
        '
        Me.swflSQLPassWord.AutoSize = True
        Me.swflSQLPassWord.Location = New System.Drawing.Point(3, 92)
        Me.swflSQLPassWord.Name = "swflSQLPassWord"
        Me.swflSQLPassWord.Size = New System.Drawing.Size(74, 13)
        Me.swflSQLPassWord.TabIndex = 42
        Me.swflSQLPassWord.Text = "Mot de passe:"
        '
        'swflUserSQL
        '
        Me.swflUserSQL.AutoSize = True
        Me.swflUserSQL.Location = New System.Drawing.Point(3, 66)
        Me.swflUserSQL.Name = "swflUserSQL"
        Me.swflUserSQL.Size = New System.Drawing.Size(56, 13)
        Me.swflUserSQL.TabIndex = 41
        Me.swflUserSQL.Text = "Utilisateur:"
        '
        'swflDatabaseName
        '
        Me.swflDatabaseName.AutoSize = True
        Me.swflDatabaseName.Location = New System.Drawing.Point(3, 40)
        Me.swflDatabaseName.Name = "swflDatabaseName"
        Me.swflDatabaseName.Size = New System.Drawing.Size(84, 13)
        Me.swflDatabaseName.TabIndex = 40
        Me.swflDatabaseName.Text = "Nom de la base:"
        '
        'swflServerName
        '
        Me.swflServerName.AutoSize = True
        Me.swflServerName.Location = New System.Drawing.Point(3, 14)
        Me.swflServerName.Name = "swflServerName"
        Me.swflServerName.Size = New System.Drawing.Size(85, 13)
        Me.swflServerName.TabIndex = 39
        Me.swflServerName.Text = "Nom du serveur:"
        '
        'swftxtPassWordSQL
        '
        Me.swftxtPassWordSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtPassWordSQL.Location = New System.Drawing.Point(106, 89)
        Me.swftxtPassWordSQL.Name = "swftxtPassWordSQL"
        Me.swftxtPassWordSQL.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.swftxtPassWordSQL.Size = New System.Drawing.Size(405, 20)
        Me.swftxtPassWordSQL.TabIndex = 38
        '
        'swftxtUserSQL
        '
        Me.swftxtUserSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtUserSQL.Location = New System.Drawing.Point(106, 63)
        Me.swftxtUserSQL.Name = "swftxtUserSQL"
        Me.swftxtUserSQL.Size = New System.Drawing.Size(443, 20)
        Me.swftxtUserSQL.TabIndex = 37
        '
        'swftxtDatabaseName
        '
        Me.swftxtDatabaseName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtDatabaseName.Enabled = False
        Me.swftxtDatabaseName.Location = New System.Drawing.Point(106, 37)
        Me.swftxtDatabaseName.Name = "swftxtDatabaseName"
        Me.swftxtDatabaseName.Size = New System.Drawing.Size(443, 20)
        Me.swftxtDatabaseName.TabIndex = 36
        Me.swftxtDatabaseName.Text = "SmartCounter"
        '
        'swftxtServerName
        '
        Me.swftxtServerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtServerName.Location = New System.Drawing.Point(106, 11)
        Me.swftxtServerName.Name = "swftxtServerName"
        Me.swftxtServerName.Size = New System.Drawing.Size(443, 20)
        Me.swftxtServerName.TabIndex = 35
        '
        'swfrbSQL
        '
        Me.swfrbSQL.AutoSize = True
        Me.swfrbSQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbSQL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbSQL.Location = New System.Drawing.Point(30, 3)
        Me.swfrbSQL.Name = "swfrbSQL"
        Me.swfrbSQL.Size = New System.Drawing.Size(94, 22)
        Me.swfrbSQL.TabIndex = 34
        Me.swfrbSQL.Text = "Base SQL"
        Me.swfrbSQL.UseVisualStyleBackColor = True
        '
        'upOption
        '
        Me.upOption.AlwaysRefresh = False
        Me.upOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOption.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upOption.BackColorTitle = System.Drawing.Color.Empty
        Me.upOption.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upOption.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upOption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upOption.BorderWidht = 1
        Me.upOption.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.upOption.Controls.Add(Me.TableLayoutPanel4)
        Me.upOption.Controls.Add(Me.swfcbCreateReport)
        Me.upOption.Expand = True
        Me.upOption.ExpandHight = 200
        Me.upOption.ForeColor = System.Drawing.Color.Black
        Me.upOption.Location = New System.Drawing.Point(3, 391)
        Me.upOption.Name = "upOption"
        Me.upOption.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.upOption.ShowHighlight = False
        Me.upOption.Size = New System.Drawing.Size(619, 79)
        Me.upOption.StepLine = 15
        Me.upOption.TabIndex = 37
        Me.upOption.Text = "Option"
        Me.upOption.Title = "Option"
        Me.upOption.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upOption.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.swfnudWarning, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.swfcbWarning, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(5, 51)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(611, 25)
        Me.TableLayoutPanel4.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(383, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "avant la fin"
        '
        'swfnudWarning
        '
        Me.swfnudWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfnudWarning.Location = New System.Drawing.Point(293, 3)
        Me.swfnudWarning.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.swfnudWarning.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.swfnudWarning.Name = "swfnudWarning"
        Me.swfnudWarning.Size = New System.Drawing.Size(84, 20)
        Me.swfnudWarning.TabIndex = 2
        Me.swfnudWarning.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'swfcbWarning
        '
        Me.swfcbWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbWarning.AutoSize = True
        Me.swfcbWarning.Location = New System.Drawing.Point(3, 4)
        Me.swfcbWarning.Name = "swfcbWarning"
        Me.swfcbWarning.Size = New System.Drawing.Size(284, 17)
        Me.swfcbWarning.TabIndex = 1
        Me.swfcbWarning.Text = "Message d'avertissement pour les listes personnalisées"
        Me.swfcbWarning.UseVisualStyleBackColor = True
        '
        'swfcbCreateReport
        '
        Me.swfcbCreateReport.AutoSize = True
        Me.swfcbCreateReport.Location = New System.Drawing.Point(8, 31)
        Me.swfcbCreateReport.Name = "swfcbCreateReport"
        Me.swfcbCreateReport.Size = New System.Drawing.Size(369, 17)
        Me.swfcbCreateReport.TabIndex = 0
        Me.swfcbCreateReport.Text = "Créer un fichier log par compteur contenant l'historique des valeurs prises"
        Me.swfcbCreateReport.UseVisualStyleBackColor = True
        '
        'upSQLite
        '
        Me.upSQLite.AlwaysRefresh = False
        Me.upSQLite.BackColor = System.Drawing.SystemColors.Control
        Me.upSQLite.BackColorTitle = System.Drawing.Color.Empty
        Me.upSQLite.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upSQLite.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upSQLite.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upSQLite.BorderWidht = 1
        Me.upSQLite.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.upSQLite.Controls.Add(Me.swfrbSQLite)
        Me.upSQLite.Controls.Add(Me.swfbExportSQLiteToXML)
        Me.upSQLite.Controls.Add(Me.swfbXMLtoSQLite)
        Me.upSQLite.Controls.Add(Me.swftbNameSQLite)
        Me.upSQLite.Controls.Add(Me.Label2)
        Me.upSQLite.Controls.Add(Me.swftbPathSQLite)
        Me.upSQLite.Controls.Add(Me.swflPathSQlite)
        Me.upSQLite.Controls.Add(Me.swfbBrowse2)
        Me.upSQLite.Expand = True
        Me.upSQLite.ExpandHight = 114
        Me.upSQLite.Location = New System.Drawing.Point(6, 501)
        Me.upSQLite.Name = "upSQLite"
        Me.upSQLite.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.SingleBorder
        Me.upSQLite.ShowHighlight = False
        Me.upSQLite.Size = New System.Drawing.Size(605, 114)
        Me.upSQLite.StepLine = 10
        Me.upSQLite.TabIndex = 48
        Me.upSQLite.Title = ""
        Me.upSQLite.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upSQLite.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.upSQLite.Visible = False
        '
        'swfrbSQLite
        '
        Me.swfrbSQLite.AutoSize = True
        Me.swfrbSQLite.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbSQLite.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbSQLite.Location = New System.Drawing.Point(30, 3)
        Me.swfrbSQLite.Name = "swfrbSQLite"
        Me.swfrbSQLite.Size = New System.Drawing.Size(109, 22)
        Me.swfrbSQLite.TabIndex = 49
        Me.swfrbSQLite.Text = "Base SQLite"
        Me.swfrbSQLite.UseVisualStyleBackColor = True
        Me.swfrbSQLite.Visible = False
        '
        'swfbExportSQLiteToXML
        '
        Me.swfbExportSQLiteToXML.Location = New System.Drawing.Point(367, 85)
        Me.swfbExportSQLiteToXML.Name = "swfbExportSQLiteToXML"
        Me.swfbExportSQLiteToXML.Size = New System.Drawing.Size(188, 23)
        Me.swfbExportSQLiteToXML.TabIndex = 46
        Me.swfbExportSQLiteToXML.Text = "Export de la base au format XML"
        Me.swfbExportSQLiteToXML.UseVisualStyleBackColor = True
        '
        'swfbXMLtoSQLite
        '
        Me.swfbXMLtoSQLite.Location = New System.Drawing.Point(118, 85)
        Me.swfbXMLtoSQLite.Name = "swfbXMLtoSQLite"
        Me.swfbXMLtoSQLite.Size = New System.Drawing.Size(200, 23)
        Me.swfbXMLtoSQLite.TabIndex = 46
        Me.swfbXMLtoSQLite.Text = "Import d'un XML dans la base SQLite"
        Me.swfbXMLtoSQLite.UseVisualStyleBackColor = True
        '
        'swftbNameSQLite
        '
        Me.swftbNameSQLite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbNameSQLite.Location = New System.Drawing.Point(118, 59)
        Me.swftbNameSQLite.Name = "swftbNameSQLite"
        Me.swftbNameSQLite.Size = New System.Drawing.Size(445, 20)
        Me.swftbNameSQLite.TabIndex = 45
        Me.swftbNameSQLite.Text = "SmartCounter"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Nom:"
        '
        'swftbPathSQLite
        '
        Me.swftbPathSQLite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPathSQLite.Location = New System.Drawing.Point(118, 32)
        Me.swftbPathSQLite.Name = "swftbPathSQLite"
        Me.swftbPathSQLite.Size = New System.Drawing.Size(445, 20)
        Me.swftbPathSQLite.TabIndex = 1
        '
        'swflPathSQlite
        '
        Me.swflPathSQlite.AutoSize = True
        Me.swflPathSQlite.Location = New System.Drawing.Point(27, 35)
        Me.swflPathSQlite.Name = "swflPathSQlite"
        Me.swflPathSQlite.Size = New System.Drawing.Size(74, 13)
        Me.swflPathSQlite.TabIndex = 43
        Me.swflPathSQlite.Text = "Emplacement:"
        '
        'swfbBrowse2
        '
        Me.swfbBrowse2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbBrowse2.Image = CType(resources.GetObject("swfbBrowse2.Image"), System.Drawing.Image)
        Me.swfbBrowse2.Location = New System.Drawing.Point(569, 28)
        Me.swfbBrowse2.Name = "swfbBrowse2"
        Me.swfbBrowse2.Size = New System.Drawing.Size(30, 26)
        Me.swfbBrowse2.TabIndex = 32
        Me.swfbBrowse2.UseVisualStyleBackColor = True
        '
        'swffOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(632, 530)
        Me.Controls.Add(Me.tlpPanel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.upSQLite)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1096, 1000)
        Me.MinimumSize = New System.Drawing.Size(445, 263)
        Me.Name = "swffOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "Auto"
        Me.Text = "Options de SmartCounter"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tlpPanel.ResumeLayout(False)
        Me.upSaveCounter.ResumeLayout(False)
        Me.upSmartCounterWeb.ResumeLayout(False)
        Me.upSmartCounterWeb.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.swfpbLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.upXML.ResumeLayout(False)
        Me.upXML.PerformLayout()
        Me.upSQL.ResumeLayout(False)
        Me.upSQL.PerformLayout()
        Me.PanelSQL.ResumeLayout(False)
        Me.PanelSQL.PerformLayout()
        Me.upOption.ResumeLayout(False)
        Me.upOption.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.swfnudWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.upSQLite.ResumeLayout(False)
        Me.upSQLite.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents upSaveCounter As UserPanel
    Friend WithEvents swfbBrowse As Button
    Friend WithEvents swftxtPathCounters As TextBox
    Friend WithEvents upOption As UserPanel
    Friend WithEvents swfcbCreateReport As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents swfrbSQL As RadioButton
    Friend WithEvents swfrbXML As RadioButton
    Friend WithEvents swflSQLPassWord As Label
    Friend WithEvents swflUserSQL As Label
    Friend WithEvents swflDatabaseName As Label
    Friend WithEvents swflServerName As Label
    Friend WithEvents swftxtPassWordSQL As TextBox
    Friend WithEvents swftxtUserSQL As TextBox
    Friend WithEvents swftxtDatabaseName As TextBox
    Friend WithEvents swftxtServerName As TextBox
    Friend WithEvents swflPathXML As Label
    Friend WithEvents swfbXmlToSQL As Button
    Friend WithEvents swfbSQLToXML As Button
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents PanelSQL As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents swfrbSQLite As RadioButton
    Friend WithEvents upSQLite As UserPanel
    Friend WithEvents swftbPathSQLite As TextBox
    Friend WithEvents swflPathSQlite As Label
    Friend WithEvents swfbBrowse2 As Button
    Friend WithEvents upXML As UserPanel
    Friend WithEvents upSQL As UserPanel
    Friend WithEvents swftbNameSQLite As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents swfbXMLtoSQLite As Button
    Friend WithEvents swfbExportSQLiteToXML As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents tlpPanel As TableLayoutPanel
    Friend WithEvents swflPathLogsSQL As Label
    Friend WithEvents swftbPathLogsSQL As TextBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents swfbSelectPathLogs As Button
    Friend WithEvents swftbTestConnexionSQL As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents swfnudWarning As NumericUpDown
    Friend WithEvents swfcbWarning As CheckBox
    Friend WithEvents upSmartCounterWeb As UserPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents swflWebCounterAvailable As Label
    Friend WithEvents swfbWebToXml As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents swfbXmlToWeb As Button
    Friend WithEvents swfrbWeb As RadioButton
    Friend WithEvents swfbRefreshToken As Button
    Friend WithEvents swfttWebCounter As ToolTip
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents swflCompanyName As Label
    Private WithEvents swfpbLoading As PictureBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
End Class

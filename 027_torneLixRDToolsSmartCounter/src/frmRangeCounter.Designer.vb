<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRangeCounter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRangeCounter))
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbOK = New System.Windows.Forms.Button()
        Me.swfupRange = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.upXML = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfcbCSV = New System.Windows.Forms.CheckBox()
        Me.swfcbConcat = New System.Windows.Forms.CheckBox()
        Me.swfcbOpenCSV = New System.Windows.Forms.CheckBox()
        Me.swfbWatchReserv = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflCounterAutoName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfbShowListAutoCounter = New System.Windows.Forms.Button()
        Me.swfcbCounterAutoName = New System.Windows.Forms.ComboBox()
        Me.swflCounterName = New System.Windows.Forms.Label()
        Me.swfcbCounterName = New System.Windows.Forms.ComboBox()
        Me.swflLastValue = New System.Windows.Forms.Label()
        Me.swftbLastValue = New System.Windows.Forms.TextBox()
        Me.swflReserveName = New System.Windows.Forms.Label()
        Me.swftbReserveName = New System.Windows.Forms.TextBox()
        Me.swflNbrReserve = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.swflComment = New System.Windows.Forms.Label()
        Me.swflUserID = New System.Windows.Forms.Label()
        Me.swftbComment = New System.Windows.Forms.TextBox()
        Me.swftbUserID = New System.Windows.Forms.TextBox()
        Me.swfupRange.SuspendLayout()
        Me.upXML.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.Location = New System.Drawing.Point(355, 339)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.swfbCancel.TabIndex = 25
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbOK
        '
        Me.swfbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOK.Location = New System.Drawing.Point(249, 339)
        Me.swfbOK.Name = "swfbOK"
        Me.swfbOK.Size = New System.Drawing.Size(100, 26)
        Me.swfbOK.TabIndex = 26
        Me.swfbOK.Text = "OK"
        Me.swfbOK.UseVisualStyleBackColor = True
        '
        'swfupRange
        '
        Me.swfupRange.AlwaysRefresh = False
        Me.swfupRange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupRange.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupRange.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupRange.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupRange.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupRange.BorderWidht = 1
        Me.swfupRange.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.swfupRange.Controls.Add(Me.upXML)
        Me.swfupRange.Controls.Add(Me.swfbWatchReserv)
        Me.swfupRange.Controls.Add(Me.TableLayoutPanel1)
        Me.swfupRange.Expand = True
        Me.swfupRange.ExpandHight = 423
        Me.swfupRange.ForeColor = System.Drawing.Color.Black
        Me.swfupRange.Location = New System.Drawing.Point(3, 2)
        Me.swfupRange.Name = "swfupRange"
        Me.swfupRange.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.swfupRange.ShowHighlight = False
        Me.swfupRange.Size = New System.Drawing.Size(452, 331)
        Me.swfupRange.StepLine = 15
        Me.swfupRange.TabIndex = 24
        Me.swfupRange.Text = "Réservation d'une plage de numéros"
        Me.swfupRange.Title = "Réservation d'une plage de numéros"
        Me.swfupRange.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupRange.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'upXML
        '
        Me.upXML.AlwaysRefresh = False
        Me.upXML.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upXML.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upXML.BackColorTitle = System.Drawing.Color.Empty
        Me.upXML.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upXML.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upXML.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upXML.BorderWidht = 1
        Me.upXML.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.upXML.Controls.Add(Me.Label1)
        Me.upXML.Controls.Add(Me.swfcbCSV)
        Me.upXML.Controls.Add(Me.swfcbConcat)
        Me.upXML.Controls.Add(Me.swfcbOpenCSV)
        Me.upXML.Expand = True
        Me.upXML.ExpandHight = 74
        Me.upXML.Location = New System.Drawing.Point(3, 247)
        Me.upXML.Name = "upXML"
        Me.upXML.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.SingleBorder
        Me.upXML.ShowHighlight = False
        Me.upXML.Size = New System.Drawing.Size(436, 81)
        Me.upXML.StepLine = 10
        Me.upXML.TabIndex = 48
        Me.upXML.Title = ""
        Me.upXML.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upXML.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Options :"
        '
        'swfcbCSV
        '
        Me.swfcbCSV.AutoSize = True
        Me.swfcbCSV.Location = New System.Drawing.Point(33, 31)
        Me.swfcbCSV.Name = "swfcbCSV"
        Me.swfcbCSV.Size = New System.Drawing.Size(270, 17)
        Me.swfcbCSV.TabIndex = 0
        Me.swfcbCSV.Text = "Créer un fichier csv de la liste des numéros réservés"
        Me.swfcbCSV.UseVisualStyleBackColor = True
        '
        'swfcbConcat
        '
        Me.swfcbConcat.AutoSize = True
        Me.swfcbConcat.Location = New System.Drawing.Point(33, 81)
        Me.swfcbConcat.Name = "swfcbConcat"
        Me.swfcbConcat.Size = New System.Drawing.Size(291, 17)
        Me.swfcbConcat.TabIndex = 20
        Me.swfcbConcat.Text = "Concaténer le nom du compteur et les valeurs réservées"
        Me.swfcbConcat.UseVisualStyleBackColor = True
        Me.swfcbConcat.Visible = False
        '
        'swfcbOpenCSV
        '
        Me.swfcbOpenCSV.AutoSize = True
        Me.swfcbOpenCSV.Location = New System.Drawing.Point(33, 54)
        Me.swfcbOpenCSV.Name = "swfcbOpenCSV"
        Me.swfcbOpenCSV.Size = New System.Drawing.Size(116, 17)
        Me.swfcbOpenCSV.TabIndex = 19
        Me.swfcbOpenCSV.Text = "Ouvrir le fichier csv"
        Me.swfcbOpenCSV.UseVisualStyleBackColor = True
        '
        'swfbWatchReserv
        '
        Me.swfbWatchReserv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbWatchReserv.Location = New System.Drawing.Point(361, 0)
        Me.swfbWatchReserv.Name = "swfbWatchReserv"
        Me.swfbWatchReserv.Size = New System.Drawing.Size(91, 25)
        Me.swfbWatchReserv.TabIndex = 18
        Me.swfbWatchReserv.Text = "Réservations"
        Me.swfbWatchReserv.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swflCounterAutoName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swflCounterName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbCounterName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swflLastValue, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbLastValue, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swflReserveName, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbReserveName, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swflNbrReserve, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown1, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.swflComment, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.swflUserID, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbComment, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbUserID, 1, 5)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 34)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(436, 207)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'swflCounterAutoName
        '
        Me.swflCounterAutoName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflCounterAutoName.AutoSize = True
        Me.swflCounterAutoName.Location = New System.Drawing.Point(3, 38)
        Me.swflCounterAutoName.Name = "swflCounterAutoName"
        Me.swflCounterAutoName.Size = New System.Drawing.Size(158, 13)
        Me.swflCounterAutoName.TabIndex = 12
        Me.swflCounterAutoName.Text = "Nom du compteur automatique :"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.swfbShowListAutoCounter)
        Me.Panel1.Controls.Add(Me.swfcbCounterAutoName)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(164, 30)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(272, 30)
        Me.Panel1.TabIndex = 15
        '
        'swfbShowListAutoCounter
        '
        Me.swfbShowListAutoCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbShowListAutoCounter.Image = CType(resources.GetObject("swfbShowListAutoCounter.Image"), System.Drawing.Image)
        Me.swfbShowListAutoCounter.Location = New System.Drawing.Point(237, 2)
        Me.swfbShowListAutoCounter.Name = "swfbShowListAutoCounter"
        Me.swfbShowListAutoCounter.Size = New System.Drawing.Size(27, 25)
        Me.swfbShowListAutoCounter.TabIndex = 14
        Me.swfbShowListAutoCounter.UseVisualStyleBackColor = True
        '
        'swfcbCounterAutoName
        '
        Me.swfcbCounterAutoName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbCounterAutoName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.swfcbCounterAutoName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.swfcbCounterAutoName.FormattingEnabled = True
        Me.swfcbCounterAutoName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.swfcbCounterAutoName.Location = New System.Drawing.Point(4, 4)
        Me.swfcbCounterAutoName.Name = "swfcbCounterAutoName"
        Me.swfcbCounterAutoName.Size = New System.Drawing.Size(229, 21)
        Me.swfcbCounterAutoName.TabIndex = 11
        '
        'swflCounterName
        '
        Me.swflCounterName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflCounterName.AutoSize = True
        Me.swflCounterName.Location = New System.Drawing.Point(3, 8)
        Me.swflCounterName.Name = "swflCounterName"
        Me.swflCounterName.Size = New System.Drawing.Size(97, 13)
        Me.swflCounterName.TabIndex = 1
        Me.swflCounterName.Text = "Nom du compteur :"
        '
        'swfcbCounterName
        '
        Me.swfcbCounterName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbCounterName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbCounterName.FormattingEnabled = True
        Me.swfcbCounterName.Location = New System.Drawing.Point(167, 4)
        Me.swfcbCounterName.Name = "swfcbCounterName"
        Me.swfcbCounterName.Size = New System.Drawing.Size(266, 21)
        Me.swfcbCounterName.TabIndex = 6
        '
        'swflLastValue
        '
        Me.swflLastValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflLastValue.AutoSize = True
        Me.swflLastValue.Location = New System.Drawing.Point(3, 68)
        Me.swflLastValue.Name = "swflLastValue"
        Me.swflLastValue.Size = New System.Drawing.Size(85, 13)
        Me.swflLastValue.TabIndex = 17
        Me.swflLastValue.Text = "Dernière valeur :"
        '
        'swftbLastValue
        '
        Me.swftbLastValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbLastValue.Location = New System.Drawing.Point(167, 65)
        Me.swftbLastValue.Name = "swftbLastValue"
        Me.swftbLastValue.ReadOnly = True
        Me.swftbLastValue.Size = New System.Drawing.Size(266, 20)
        Me.swftbLastValue.TabIndex = 18
        '
        'swflReserveName
        '
        Me.swflReserveName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflReserveName.AutoSize = True
        Me.swflReserveName.Location = New System.Drawing.Point(3, 98)
        Me.swflReserveName.Name = "swflReserveName"
        Me.swflReserveName.Size = New System.Drawing.Size(90, 13)
        Me.swflReserveName.TabIndex = 2
        Me.swflReserveName.Text = "Nom réservation :"
        '
        'swftbReserveName
        '
        Me.swftbReserveName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbReserveName.Location = New System.Drawing.Point(167, 95)
        Me.swftbReserveName.Name = "swftbReserveName"
        Me.swftbReserveName.Size = New System.Drawing.Size(266, 20)
        Me.swftbReserveName.TabIndex = 7
        '
        'swflNbrReserve
        '
        Me.swflNbrReserve.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNbrReserve.AutoSize = True
        Me.swflNbrReserve.Location = New System.Drawing.Point(3, 128)
        Me.swflNbrReserve.Name = "swflNbrReserve"
        Me.swflNbrReserve.Size = New System.Drawing.Size(100, 13)
        Me.swflNbrReserve.TabIndex = 3
        Me.swflNbrReserve.Text = "Nombre à réserver :"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.Location = New System.Drawing.Point(167, 125)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(266, 20)
        Me.NumericUpDown1.TabIndex = 16
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'swflComment
        '
        Me.swflComment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflComment.AutoSize = True
        Me.swflComment.Location = New System.Drawing.Point(3, 187)
        Me.swflComment.Name = "swflComment"
        Me.swflComment.Size = New System.Drawing.Size(74, 13)
        Me.swflComment.TabIndex = 5
        Me.swflComment.Text = "Commentaire :"
        '
        'swflUserID
        '
        Me.swflUserID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflUserID.AutoSize = True
        Me.swflUserID.Location = New System.Drawing.Point(3, 158)
        Me.swflUserID.Name = "swflUserID"
        Me.swflUserID.Size = New System.Drawing.Size(125, 13)
        Me.swflUserID.TabIndex = 4
        Me.swflUserID.Text = "Identifiant de l'utilisateur :"
        '
        'swftbComment
        '
        Me.swftbComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbComment.Location = New System.Drawing.Point(167, 183)
        Me.swftbComment.Name = "swftbComment"
        Me.swftbComment.Size = New System.Drawing.Size(266, 20)
        Me.swftbComment.TabIndex = 10
        '
        'swftbUserID
        '
        Me.swftbUserID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbUserID.Location = New System.Drawing.Point(167, 155)
        Me.swftbUserID.Name = "swftbUserID"
        Me.swftbUserID.Size = New System.Drawing.Size(266, 20)
        Me.swftbUserID.TabIndex = 9
        '
        'frmRangeCounter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(459, 374)
        Me.Controls.Add(Me.swfbOK)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfupRange)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRangeCounter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmRangeCounter"
        Me.swfupRange.ResumeLayout(False)
        Me.upXML.ResumeLayout(False)
        Me.upXML.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfupRange As UserPanel
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfbOK As Button
    Friend WithEvents swflComment As Label
    Friend WithEvents swflUserID As Label
    Friend WithEvents swflNbrReserve As Label
    Friend WithEvents swflReserveName As Label
    Friend WithEvents swflCounterName As Label
    Friend WithEvents swflCounterAutoName As Label
    Friend WithEvents Panel1 As Panel
    Public WithEvents swfcbCSV As CheckBox
    Public WithEvents swftbComment As TextBox
    Public WithEvents swftbUserID As TextBox
    Public WithEvents swftbReserveName As TextBox
    Public WithEvents swfcbCounterName As ComboBox
    Public WithEvents swfcbCounterAutoName As ComboBox
    Public WithEvents swfbShowListAutoCounter As Button
    Public WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swflLastValue As Label
    Public WithEvents swftbLastValue As TextBox
    Friend WithEvents swfbWatchReserv As Button
    Public WithEvents swfcbOpenCSV As CheckBox
    Public WithEvents swfcbConcat As CheckBox
    Friend WithEvents upXML As UserPanel
    Friend WithEvents Label1 As Label
End Class

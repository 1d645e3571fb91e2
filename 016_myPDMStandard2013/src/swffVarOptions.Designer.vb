<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class swffVarOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffVarOptions))
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.swfrbOption5 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.swfrbOption0 = New System.Windows.Forms.RadioButton()
        Me.swfrbOption1 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swfupFirst = New System.Windows.Forms.NumericUpDown()
        Me.swfupLast = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfrbOption4 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.swfupFrom = New System.Windows.Forms.NumericUpDown()
        Me.swfrbOption2 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swfrbOption3 = New System.Windows.Forms.RadioButton()
        Me.swflSplitChar = New System.Windows.Forms.Label()
        Me.swftxtSplitChar = New System.Windows.Forms.TextBox()
        Me.swflSplitIndex = New System.Windows.Forms.Label()
        Me.swfupSplit = New System.Windows.Forms.NumericUpDown()
        Me.swfrbSplit = New System.Windows.Forms.RadioButton()
        Me.swfupStartBegin = New System.Windows.Forms.NumericUpDown()
        Me.swfupStartNumber = New System.Windows.Forms.NumericUpDown()
        Me.swfupEndStart = New System.Windows.Forms.NumericUpDown()
        Me.swfupEndNumber = New System.Windows.Forms.NumericUpDown()
        Me.UserPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.swfupFirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfupLast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfupFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfupSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfupStartBegin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfupStartNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfupEndStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfupEndNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(425, 328)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(88, 26)
        Me.Button_Cancel.TabIndex = 3
        Me.Button_Cancel.Text = "Annuler"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.Location = New System.Drawing.Point(331, 328)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(88, 26)
        Me.Button_OK.TabIndex = 2
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Classic
        Me.UserPanel2.Controls.Add(Me.Label9)
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(12, 12)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.AsTitle
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(501, 310)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 32
        Me.UserPanel2.Text = "Options de la variable"
        Me.UserPanel2.Title = "Options de la variable"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 288)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(436, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Vous pouvez utiliser un index négatif (exemple -1) pour commencer par la fin du dé" &
    "coupage"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.swfrbOption5, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.swfrbOption0, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfrbOption1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupFirst, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupLast, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swfrbOption4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupFrom, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swfrbOption2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swfrbOption3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swflSplitChar, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.swftxtSplitChar, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.swflSplitIndex, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupSplit, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.swfrbSplit, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupStartBegin, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupStartNumber, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupEndStart, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.swfupEndNumber, 1, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 35)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(465, 250)
        Me.TableLayoutPanel1.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(318, 181)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "(Nombre)"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 181)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(229, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "en partant de 'N' depuis le début de la chaîne :"
        '
        'swfrbOption5
        '
        Me.swfrbOption5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfrbOption5.AutoSize = True
        Me.swfrbOption5.Location = New System.Drawing.Point(3, 154)
        Me.swfrbOption5.Name = "swfrbOption5"
        Me.swfrbOption5.Size = New System.Drawing.Size(134, 17)
        Me.swfrbOption5.TabIndex = 43
        Me.swfrbOption5.Text = "Extraire 'N' caractères :"
        Me.swfrbOption5.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(318, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "(Nombre)"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(213, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "en partant de 'N' depuis la fin de la chaîne :"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(318, 131)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "(Nombre)"
        '
        'swfrbOption0
        '
        Me.swfrbOption0.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfrbOption0.AutoSize = True
        Me.swfrbOption0.Checked = True
        Me.swfrbOption0.Location = New System.Drawing.Point(3, 4)
        Me.swfrbOption0.Name = "swfrbOption0"
        Me.swfrbOption0.Size = New System.Drawing.Size(101, 17)
        Me.swfrbOption0.TabIndex = 27
        Me.swfrbOption0.TabStop = True
        Me.swfrbOption0.Text = "Valeur complète"
        Me.swfrbOption0.UseVisualStyleBackColor = True
        '
        'swfrbOption1
        '
        Me.swfrbOption1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfrbOption1.AutoSize = True
        Me.swfrbOption1.Location = New System.Drawing.Point(3, 29)
        Me.swfrbOption1.Name = "swfrbOption1"
        Me.swfrbOption1.Size = New System.Drawing.Size(192, 17)
        Me.swfrbOption1.TabIndex = 3
        Me.swfrbOption1.Text = "Extraire les 'N' premiers caractères :"
        Me.swfrbOption1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(318, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "(Nombre)"
        '
        'swfupFirst
        '
        Me.swfupFirst.Enabled = False
        Me.swfupFirst.Location = New System.Drawing.Point(248, 28)
        Me.swfupFirst.Name = "swfupFirst"
        Me.swfupFirst.Size = New System.Drawing.Size(44, 20)
        Me.swfupFirst.TabIndex = 21
        '
        'swfupLast
        '
        Me.swfupLast.Enabled = False
        Me.swfupLast.Location = New System.Drawing.Point(248, 78)
        Me.swfupLast.Name = "swfupLast"
        Me.swfupLast.Size = New System.Drawing.Size(44, 20)
        Me.swfupLast.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(318, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "(Nombre)"
        '
        'swfrbOption4
        '
        Me.swfrbOption4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfrbOption4.AutoSize = True
        Me.swfrbOption4.Location = New System.Drawing.Point(3, 104)
        Me.swfrbOption4.Name = "swfrbOption4"
        Me.swfrbOption4.Size = New System.Drawing.Size(134, 17)
        Me.swfrbOption4.TabIndex = 6
        Me.swfrbOption4.Text = "Extraire 'N' caractères :"
        Me.swfrbOption4.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(318, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "(Nombre)"
        '
        'swfupFrom
        '
        Me.swfupFrom.Enabled = False
        Me.swfupFrom.Location = New System.Drawing.Point(248, 53)
        Me.swfupFrom.Name = "swfupFrom"
        Me.swfupFrom.Size = New System.Drawing.Size(44, 20)
        Me.swfupFrom.TabIndex = 22
        '
        'swfrbOption2
        '
        Me.swfrbOption2.AutoSize = True
        Me.swfrbOption2.Location = New System.Drawing.Point(3, 53)
        Me.swfrbOption2.Name = "swfrbOption2"
        Me.swfrbOption2.Size = New System.Drawing.Size(239, 17)
        Me.swfrbOption2.TabIndex = 4
        Me.swfrbOption2.Text = "Extraire toute la chaîne à partir du caractère :"
        Me.swfrbOption2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(318, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "(Nombre)"
        '
        'swfrbOption3
        '
        Me.swfrbOption3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfrbOption3.AutoSize = True
        Me.swfrbOption3.Location = New System.Drawing.Point(3, 79)
        Me.swfrbOption3.Name = "swfrbOption3"
        Me.swfrbOption3.Size = New System.Drawing.Size(190, 17)
        Me.swfrbOption3.TabIndex = 5
        Me.swfrbOption3.Text = "Extraire les 'N' derniers caractères :"
        Me.swfrbOption3.UseVisualStyleBackColor = True
        '
        'swflSplitChar
        '
        Me.swflSplitChar.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.swflSplitChar.AutoSize = True
        Me.swflSplitChar.Location = New System.Drawing.Point(189, 231)
        Me.swflSplitChar.Name = "swflSplitChar"
        Me.swflSplitChar.Size = New System.Drawing.Size(53, 13)
        Me.swflSplitChar.TabIndex = 35
        Me.swflSplitChar.Text = "Caractère"
        '
        'swftxtSplitChar
        '
        Me.swftxtSplitChar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtSplitChar.Enabled = False
        Me.swftxtSplitChar.Location = New System.Drawing.Point(248, 228)
        Me.swftxtSplitChar.Name = "swftxtSplitChar"
        Me.swftxtSplitChar.Size = New System.Drawing.Size(64, 20)
        Me.swftxtSplitChar.TabIndex = 36
        '
        'swflSplitIndex
        '
        Me.swflSplitIndex.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swflSplitIndex.AutoSize = True
        Me.swflSplitIndex.Location = New System.Drawing.Point(327, 231)
        Me.swflSplitIndex.Name = "swflSplitIndex"
        Me.swflSplitIndex.Size = New System.Drawing.Size(32, 13)
        Me.swflSplitIndex.TabIndex = 35
        Me.swflSplitIndex.Text = "index"
        '
        'swfupSplit
        '
        Me.swfupSplit.Enabled = False
        Me.swfupSplit.Location = New System.Drawing.Point(374, 228)
        Me.swfupSplit.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.swfupSplit.Name = "swfupSplit"
        Me.swfupSplit.Size = New System.Drawing.Size(44, 20)
        Me.swfupSplit.TabIndex = 34
        Me.swfupSplit.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'swfrbSplit
        '
        Me.swfrbSplit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfrbSplit.AutoSize = True
        Me.swfrbSplit.Location = New System.Drawing.Point(3, 204)
        Me.swfrbSplit.Name = "swfrbSplit"
        Me.swfrbSplit.Size = New System.Drawing.Size(81, 17)
        Me.swfrbSplit.TabIndex = 28
        Me.swfrbSplit.TabStop = True
        Me.swfrbSplit.Text = "Découpage"
        Me.swfrbSplit.UseVisualStyleBackColor = True
        '
        'swfupStartBegin
        '
        Me.swfupStartBegin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfupStartBegin.Enabled = False
        Me.swfupStartBegin.Location = New System.Drawing.Point(248, 178)
        Me.swfupStartBegin.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.swfupStartBegin.Name = "swfupStartBegin"
        Me.swfupStartBegin.Size = New System.Drawing.Size(44, 20)
        Me.swfupStartBegin.TabIndex = 46
        '
        'swfupStartNumber
        '
        Me.swfupStartNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfupStartNumber.Enabled = False
        Me.swfupStartNumber.Location = New System.Drawing.Point(248, 153)
        Me.swfupStartNumber.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.swfupStartNumber.Name = "swfupStartNumber"
        Me.swfupStartNumber.Size = New System.Drawing.Size(44, 20)
        Me.swfupStartNumber.TabIndex = 45
        '
        'swfupEndStart
        '
        Me.swfupEndStart.Enabled = False
        Me.swfupEndStart.Location = New System.Drawing.Point(248, 128)
        Me.swfupEndStart.Name = "swfupEndStart"
        Me.swfupEndStart.Size = New System.Drawing.Size(44, 20)
        Me.swfupEndStart.TabIndex = 24
        '
        'swfupEndNumber
        '
        Me.swfupEndNumber.Enabled = False
        Me.swfupEndNumber.Location = New System.Drawing.Point(248, 103)
        Me.swfupEndNumber.Name = "swfupEndNumber"
        Me.swfupEndNumber.Size = New System.Drawing.Size(44, 20)
        Me.swfupEndNumber.TabIndex = 25
        '
        'swffVarOptions
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(525, 362)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.UserPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffVarOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "swffVarOptions"
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.swfupFirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfupLast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfupFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfupSplit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfupStartBegin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfupStartNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfupEndStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfupEndNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button_Cancel As Button
    Friend WithEvents Button_OK As Button
    Friend WithEvents UserPanel2 As myPDMPanel.UserPanel
    Friend WithEvents swfrbOption4 As RadioButton
    Friend WithEvents swfrbOption3 As RadioButton
    Friend WithEvents swfrbOption2 As RadioButton
    Friend WithEvents swfrbOption1 As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents swfupFrom As NumericUpDown
    Friend WithEvents swfupFirst As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents swfupLast As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents swfupEndNumber As NumericUpDown
    Friend WithEvents swfupEndStart As NumericUpDown
    Friend WithEvents swfrbOption0 As RadioButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swfupSplit As NumericUpDown
    Friend WithEvents swfrbSplit As RadioButton
    Friend WithEvents swflSplitChar As Label
    Friend WithEvents swflSplitIndex As Label
    Friend WithEvents swftxtSplitChar As TextBox
    Friend WithEvents swfupStartNumber As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents swfupStartBegin As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents swfrbOption5 As RadioButton
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
End Class

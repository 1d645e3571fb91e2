<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTypeCounter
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTypeCounter))
        Me.swfPanelStandart = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.swflIncrementValue = New System.Windows.Forms.Label()
        Me.swftbNextValue = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swftbValue = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swftbStep = New System.Windows.Forms.TextBox()
        Me.swfpList = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftdbEdit = New System.Windows.Forms.ToolStripButton()
        Me.swftdbLinkFile = New System.Windows.Forms.ToolStripButton()
        Me.swftdbImport = New System.Windows.Forms.ToolStripButton()
        Me.swftdbSeparator = New System.Windows.Forms.ToolStripButton()
        Me.swftbList = New System.Windows.Forms.TextBox()
        Me.swfrb123 = New System.Windows.Forms.RadioButton()
        Me.swfcbFormat = New System.Windows.Forms.ComboBox()
        Me.swflFormatCompteur = New System.Windows.Forms.Label()
        Me.swflPas = New System.Windows.Forms.Label()
        Me.swftbValueStart = New System.Windows.Forms.TextBox()
        Me.swflValueIni = New System.Windows.Forms.Label()
        Me.swfrbCustom = New System.Windows.Forms.RadioButton()
        Me.swfrbAbc = New System.Windows.Forms.RadioButton()
        Me.swfpHighter = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swftbValueEnd = New System.Windows.Forms.TextBox()
        Me.swflEnd = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.swfPanelStandart.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.swfpList.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.swfpHighter.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfPanelStandart
        '
        Me.swfPanelStandart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfPanelStandart.BackColor = System.Drawing.Color.Transparent
        Me.swfPanelStandart.Controls.Add(Me.TableLayoutPanel1)
        Me.swfPanelStandart.Controls.Add(Me.swftbStep)
        Me.swfPanelStandart.Controls.Add(Me.swfpList)
        Me.swfPanelStandart.Controls.Add(Me.swfrb123)
        Me.swfPanelStandart.Controls.Add(Me.swfcbFormat)
        Me.swfPanelStandart.Controls.Add(Me.swflFormatCompteur)
        Me.swfPanelStandart.Controls.Add(Me.swflPas)
        Me.swfPanelStandart.Controls.Add(Me.swftbValueStart)
        Me.swfPanelStandart.Controls.Add(Me.swflValueIni)
        Me.swfPanelStandart.Controls.Add(Me.swfrbCustom)
        Me.swfPanelStandart.Controls.Add(Me.swfrbAbc)
        Me.swfPanelStandart.Controls.Add(Me.swfpHighter)
        Me.swfPanelStandart.Location = New System.Drawing.Point(3, 3)
        Me.swfPanelStandart.Name = "swfPanelStandart"
        Me.swfPanelStandart.Size = New System.Drawing.Size(731, 298)
        Me.swfPanelStandart.TabIndex = 34
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 219)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(725, 28)
        Me.TableLayoutPanel1.TabIndex = 33
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.swflIncrementValue)
        Me.Panel2.Controls.Add(Me.swftbNextValue)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(365, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(357, 22)
        Me.Panel2.TabIndex = 1
        '
        'swflIncrementValue
        '
        Me.swflIncrementValue.AutoSize = True
        Me.swflIncrementValue.Location = New System.Drawing.Point(3, 4)
        Me.swflIncrementValue.Name = "swflIncrementValue"
        Me.swflIncrementValue.Size = New System.Drawing.Size(86, 13)
        Me.swflIncrementValue.TabIndex = 13
        Me.swflIncrementValue.Text = "Valeur suivante :"
        '
        'swftbNextValue
        '
        Me.swftbNextValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbNextValue.Location = New System.Drawing.Point(95, 0)
        Me.swftbNextValue.Name = "swftbNextValue"
        Me.swftbNextValue.ReadOnly = True
        Me.swftbNextValue.Size = New System.Drawing.Size(259, 20)
        Me.swftbNextValue.TabIndex = 8
        Me.swftbNextValue.Text = "0"
        Me.ToolTip1.SetToolTip(Me.swftbNextValue, "Valeur suivante")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.swftbValue)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(356, 22)
        Me.Panel1.TabIndex = 0
        '
        'swftbValue
        '
        Me.swftbValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbValue.Location = New System.Drawing.Point(107, 0)
        Me.swftbValue.Name = "swftbValue"
        Me.swftbValue.Size = New System.Drawing.Size(249, 20)
        Me.swftbValue.TabIndex = 8
        Me.swftbValue.Text = "0"
        Me.ToolTip1.SetToolTip(Me.swftbValue, "Dernière valeur appliquée")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Valeur :"
        '
        'swftbStep
        '
        Me.swftbStep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbStep.Location = New System.Drawing.Point(112, 171)
        Me.swftbStep.Name = "swftbStep"
        Me.swftbStep.Size = New System.Drawing.Size(610, 20)
        Me.swftbStep.TabIndex = 6
        Me.swftbStep.Text = "1"
        Me.ToolTip1.SetToolTip(Me.swftbStep, "Valeur d'incrémentation du compteur")
        '
        'swfpList
        '
        Me.swfpList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpList.Controls.Add(Me.ToolStrip1)
        Me.swfpList.Controls.Add(Me.swftbList)
        Me.swfpList.Location = New System.Drawing.Point(267, 54)
        Me.swfpList.Name = "swfpList"
        Me.swfpList.Size = New System.Drawing.Size(458, 111)
        Me.swfpList.TabIndex = 32
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftdbEdit, Me.swftdbLinkFile, Me.swftdbImport, Me.swftdbSeparator})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(427, 2)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(24, 103)
        Me.ToolStrip1.TabIndex = 31
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftdbEdit
        '
        Me.swftdbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftdbEdit.Image = CType(resources.GetObject("swftdbEdit.Image"), System.Drawing.Image)
        Me.swftdbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftdbEdit.Name = "swftdbEdit"
        Me.swftdbEdit.Size = New System.Drawing.Size(22, 20)
        Me.swftdbEdit.Text = "Editer dans une nouvelle fenêtre"
        '
        'swftdbLinkFile
        '
        Me.swftdbLinkFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftdbLinkFile.Image = CType(resources.GetObject("swftdbLinkFile.Image"), System.Drawing.Image)
        Me.swftdbLinkFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftdbLinkFile.Name = "swftdbLinkFile"
        Me.swftdbLinkFile.Size = New System.Drawing.Size(22, 20)
        Me.swftdbLinkFile.Text = "Lié à un fichier"
        '
        'swftdbImport
        '
        Me.swftdbImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftdbImport.Image = CType(resources.GetObject("swftdbImport.Image"), System.Drawing.Image)
        Me.swftdbImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftdbImport.Name = "swftdbImport"
        Me.swftdbImport.Size = New System.Drawing.Size(22, 20)
        Me.swftdbImport.Text = "Importer depuis un fichier texte"
        '
        'swftdbSeparator
        '
        Me.swftdbSeparator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftdbSeparator.Image = CType(resources.GetObject("swftdbSeparator.Image"), System.Drawing.Image)
        Me.swftdbSeparator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftdbSeparator.Name = "swftdbSeparator"
        Me.swftdbSeparator.Size = New System.Drawing.Size(22, 20)
        Me.swftdbSeparator.Text = "Séparateur"
        '
        'swftbList
        '
        Me.swftbList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbList.Location = New System.Drawing.Point(14, 7)
        Me.swftbList.Multiline = True
        Me.swftbList.Name = "swftbList"
        Me.swftbList.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.swftbList.Size = New System.Drawing.Size(407, 101)
        Me.swftbList.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.swftbList, "Liste personnalisée qui défini les items du compteur")
        '
        'swfrb123
        '
        Me.swfrb123.AutoSize = True
        Me.swfrb123.Checked = True
        Me.swfrb123.Location = New System.Drawing.Point(129, 15)
        Me.swfrb123.Name = "swfrb123"
        Me.swfrb123.Size = New System.Drawing.Size(58, 17)
        Me.swfrb123.TabIndex = 1
        Me.swfrb123.TabStop = True
        Me.swfrb123.Text = "1,2,3..."
        Me.ToolTip1.SetToolTip(Me.swfrb123, "Compteur numérique")
        '
        'swfcbFormat
        '
        Me.swfcbFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbFormat.Items.AddRange(New Object() {"0#", "00#", "000#", "0000#"})
        Me.swfcbFormat.Location = New System.Drawing.Point(281, 11)
        Me.swfcbFormat.Name = "swfcbFormat"
        Me.swfcbFormat.Size = New System.Drawing.Size(342, 21)
        Me.swfcbFormat.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.swfcbFormat, "Format du compteur numérique")
        '
        'swflFormatCompteur
        '
        Me.swflFormatCompteur.AutoSize = True
        Me.swflFormatCompteur.Location = New System.Drawing.Point(13, 17)
        Me.swflFormatCompteur.Name = "swflFormatCompteur"
        Me.swflFormatCompteur.Size = New System.Drawing.Size(110, 13)
        Me.swflFormatCompteur.TabIndex = 10
        Me.swflFormatCompteur.Text = "Format du compteur  :"
        '
        'swflPas
        '
        Me.swflPas.AutoSize = True
        Me.swflPas.Location = New System.Drawing.Point(13, 174)
        Me.swflPas.Name = "swflPas"
        Me.swflPas.Size = New System.Drawing.Size(31, 13)
        Me.swflPas.TabIndex = 11
        Me.swflPas.Text = "Pas :"
        '
        'swftbValueStart
        '
        Me.swftbValueStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbValueStart.Location = New System.Drawing.Point(113, 197)
        Me.swftbValueStart.Name = "swftbValueStart"
        Me.swftbValueStart.Size = New System.Drawing.Size(610, 20)
        Me.swftbValueStart.TabIndex = 7
        Me.swftbValueStart.Text = "0"
        Me.ToolTip1.SetToolTip(Me.swftbValueStart, "Valeur de départ du compteur si la valeur est vide ou inférieur")
        '
        'swflValueIni
        '
        Me.swflValueIni.AutoSize = True
        Me.swflValueIni.Location = New System.Drawing.Point(13, 200)
        Me.swflValueIni.Name = "swflValueIni"
        Me.swflValueIni.Size = New System.Drawing.Size(91, 13)
        Me.swflValueIni.TabIndex = 12
        Me.swflValueIni.Text = "Valeur de départ :"
        '
        'swfrbCustom
        '
        Me.swfrbCustom.AutoSize = True
        Me.swfrbCustom.Location = New System.Drawing.Point(129, 61)
        Me.swfrbCustom.Name = "swfrbCustom"
        Me.swfrbCustom.Size = New System.Drawing.Size(115, 17)
        Me.swfrbCustom.TabIndex = 4
        Me.swfrbCustom.Text = "Liste personnalisée"
        Me.ToolTip1.SetToolTip(Me.swfrbCustom, "Compteur personnalisé")
        '
        'swfrbAbc
        '
        Me.swfrbAbc.AutoSize = True
        Me.swfrbAbc.Location = New System.Drawing.Point(129, 38)
        Me.swfrbAbc.Name = "swfrbAbc"
        Me.swfrbAbc.Size = New System.Drawing.Size(61, 17)
        Me.swfrbAbc.TabIndex = 3
        Me.swfrbAbc.Text = "A,B,C..."
        Me.ToolTip1.SetToolTip(Me.swfrbAbc, "compteur alphabétique")
        '
        'swfpHighter
        '
        Me.swfpHighter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpHighter.Controls.Add(Me.Label2)
        Me.swfpHighter.Controls.Add(Me.swftbValueEnd)
        Me.swfpHighter.Controls.Add(Me.swflEnd)
        Me.swfpHighter.Location = New System.Drawing.Point(3, 249)
        Me.swfpHighter.Name = "swfpHighter"
        Me.swfpHighter.Size = New System.Drawing.Size(723, 45)
        Me.swfpHighter.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(107, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(446, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "La valeur de fin ne sera pas pris en compte pour le premier compteur des compteur" &
    "s cumulatif"
        '
        'swftbValueEnd
        '
        Me.swftbValueEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbValueEnd.Location = New System.Drawing.Point(110, 0)
        Me.swftbValueEnd.Name = "swftbValueEnd"
        Me.swftbValueEnd.Size = New System.Drawing.Size(609, 20)
        Me.swftbValueEnd.TabIndex = 9
        Me.swftbValueEnd.Text = "100"
        Me.ToolTip1.SetToolTip(Me.swftbValueEnd, "Valeur de fin qui permet de d'incrementer la valeur du compteur précédent")
        '
        'swflEnd
        '
        Me.swflEnd.AutoSize = True
        Me.swflEnd.Location = New System.Drawing.Point(10, 3)
        Me.swflEnd.Name = "swflEnd"
        Me.swflEnd.Size = New System.Drawing.Size(69, 13)
        Me.swflEnd.TabIndex = 14
        Me.swflEnd.Text = "Valeur de fin:"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'ucTypeCounter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.swfPanelStandart)
        Me.Name = "ucTypeCounter"
        Me.Size = New System.Drawing.Size(737, 304)
        Me.swfPanelStandart.ResumeLayout(False)
        Me.swfPanelStandart.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.swfpList.ResumeLayout(False)
        Me.swfpList.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.swfpHighter.ResumeLayout(False)
        Me.swfpHighter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfPanelStandart As System.Windows.Forms.Panel
    Friend WithEvents swftbList As System.Windows.Forms.TextBox
    Friend WithEvents swfrb123 As System.Windows.Forms.RadioButton
    Friend WithEvents swfcbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents swflFormatCompteur As System.Windows.Forms.Label
    Friend WithEvents swflPas As System.Windows.Forms.Label
    Friend WithEvents swftbValueStart As System.Windows.Forms.TextBox
    Friend WithEvents swftbStep As System.Windows.Forms.TextBox
    Friend WithEvents swflValueIni As System.Windows.Forms.Label
    Friend WithEvents swftbNextValue As System.Windows.Forms.TextBox
    Friend WithEvents swflIncrementValue As System.Windows.Forms.Label
    Friend WithEvents swfrbCustom As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAbc As System.Windows.Forms.RadioButton
    Friend WithEvents swfpHighter As System.Windows.Forms.Panel
    Friend WithEvents swftbValueEnd As System.Windows.Forms.TextBox
    Friend WithEvents swflEnd As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents swftdbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftdbImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfpList As System.Windows.Forms.Panel
    Friend WithEvents swftdbSeparator As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents swftbValue As Windows.Forms.TextBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents ToolTip1 As Windows.Forms.ToolTip
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents swftdbLinkFile As Windows.Forms.ToolStripButton
End Class

Namespace PDMRebuild
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPDMRebuild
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
        Me.upOptionRebuild = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.lbinfoext = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbext = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.upOptionRebuildSW = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbExtractDependencies = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swlRebuildTypeSW = New System.Windows.Forms.Label()
        Me.swfcbRebuild = New System.Windows.Forms.ComboBox()
        Me.upOptionRebuild.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.upOptionRebuildSW.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'upOptionRebuild
        '
        Me.upOptionRebuild.AlwaysRefresh = True
        Me.upOptionRebuild.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOptionRebuild.BackColorTitle = System.Drawing.Color.Empty
        Me.upOptionRebuild.BackColorTitle1 = System.Drawing.Color.Empty
        Me.upOptionRebuild.BackColorTitle2 = System.Drawing.Color.Empty
        Me.upOptionRebuild.BorderColor = System.Drawing.Color.Empty
        Me.upOptionRebuild.BorderWidht = 1
        Me.upOptionRebuild.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Style_1_color
        Me.upOptionRebuild.Controls.Add(Me.lbinfoext)
        Me.upOptionRebuild.Controls.Add(Me.TableLayoutPanel1)
        Me.upOptionRebuild.Expand = True
        Me.upOptionRebuild.ExpandHight = 200
        Me.upOptionRebuild.Location = New System.Drawing.Point(3, 3)
        Me.upOptionRebuild.Name = "upOptionRebuild"
        Me.upOptionRebuild.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style_1_round
        Me.upOptionRebuild.ShowHighlight = False
        Me.upOptionRebuild.Size = New System.Drawing.Size(575, 97)
        Me.upOptionRebuild.StepLine = 15
        Me.upOptionRebuild.TabIndex = 0
        Me.upOptionRebuild.Text = "Entrer votre titre"
        Me.upOptionRebuild.Title = "Entrer votre titre"
        Me.upOptionRebuild.TitleColor = System.Drawing.Color.Empty
        Me.upOptionRebuild.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'lbinfoext
        '
        Me.lbinfoext.AutoSize = True
        Me.lbinfoext.Location = New System.Drawing.Point(11, 70)
        Me.lbinfoext.Name = "lbinfoext"
        Me.lbinfoext.Size = New System.Drawing.Size(371, 13)
        Me.lbinfoext.TabIndex = 1
        Me.lbinfoext.Text = "Liste des extension des fichiers à prendre en compte avec comme séprateur ;"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbext, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 33)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(556, 30)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lbext
        '
        Me.lbext.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbext.AutoSize = True
        Me.lbext.Location = New System.Drawing.Point(3, 8)
        Me.lbext.Name = "lbext"
        Me.lbext.Size = New System.Drawing.Size(147, 13)
        Me.lbext.TabIndex = 0
        Me.lbext.Text = "Type de fichier à reconstruire:"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(156, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(397, 20)
        Me.TextBox1.TabIndex = 1
        '
        'upOptionRebuildSW
        '
        Me.upOptionRebuildSW.AlwaysRefresh = True
        Me.upOptionRebuildSW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOptionRebuildSW.BackColorTitle = System.Drawing.Color.Empty
        Me.upOptionRebuildSW.BackColorTitle1 = System.Drawing.Color.Empty
        Me.upOptionRebuildSW.BackColorTitle2 = System.Drawing.Color.Empty
        Me.upOptionRebuildSW.BorderColor = System.Drawing.Color.Empty
        Me.upOptionRebuildSW.BorderWidht = 1
        Me.upOptionRebuildSW.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Style_1_color
        Me.upOptionRebuildSW.Controls.Add(Me.swfcbExtractDependencies)
        Me.upOptionRebuildSW.Controls.Add(Me.TableLayoutPanel2)
        Me.upOptionRebuildSW.Expand = True
        Me.upOptionRebuildSW.ExpandHight = 200
        Me.upOptionRebuildSW.Location = New System.Drawing.Point(3, 106)
        Me.upOptionRebuildSW.Name = "upOptionRebuildSW"
        Me.upOptionRebuildSW.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style_1_round
        Me.upOptionRebuildSW.ShowHighlight = False
        Me.upOptionRebuildSW.Size = New System.Drawing.Size(575, 102)
        Me.upOptionRebuildSW.StepLine = 15
        Me.upOptionRebuildSW.TabIndex = 2
        Me.upOptionRebuildSW.Text = "Options SOLIDWORKS"
        Me.upOptionRebuildSW.Title = "Options SOLIDWORKS"
        Me.upOptionRebuildSW.TitleColor = System.Drawing.Color.Empty
        Me.upOptionRebuildSW.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfcbExtractDependencies
        '
        Me.swfcbExtractDependencies.AutoSize = True
        Me.swfcbExtractDependencies.Location = New System.Drawing.Point(14, 71)
        Me.swfcbExtractDependencies.Name = "swfcbExtractDependencies"
        Me.swfcbExtractDependencies.Size = New System.Drawing.Size(209, 17)
        Me.swfcbExtractDependencies.TabIndex = 1
        Me.swfcbExtractDependencies.Text = "Extraire et enregistrer les dépendences"
        Me.swfcbExtractDependencies.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swlRebuildTypeSW, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbRebuild, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 33)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(556, 30)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'swlRebuildTypeSW
        '
        Me.swlRebuildTypeSW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swlRebuildTypeSW.AutoSize = True
        Me.swlRebuildTypeSW.Location = New System.Drawing.Point(3, 8)
        Me.swlRebuildTypeSW.Name = "swlRebuildTypeSW"
        Me.swlRebuildTypeSW.Size = New System.Drawing.Size(116, 13)
        Me.swlRebuildTypeSW.TabIndex = 0
        Me.swlRebuildTypeSW.Text = "Type de reconstruction"
        '
        'swfcbRebuild
        '
        Me.swfcbRebuild.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbRebuild.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbRebuild.FormattingEnabled = True
        Me.swfcbRebuild.Location = New System.Drawing.Point(125, 3)
        Me.swfcbRebuild.Name = "swfcbRebuild"
        Me.swfcbRebuild.Size = New System.Drawing.Size(428, 21)
        Me.swfcbRebuild.TabIndex = 1
        '
        'ucPDMRebuild
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.upOptionRebuildSW)
        Me.Controls.Add(Me.upOptionRebuild)
        Me.Name = "ucPDMRebuild"
        Me.Size = New System.Drawing.Size(581, 304)
        Me.upOptionRebuild.ResumeLayout(False)
        Me.upOptionRebuild.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.upOptionRebuildSW.ResumeLayout(False)
        Me.upOptionRebuildSW.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents upOptionRebuild As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents lbext As Windows.Forms.Label
    Friend WithEvents TextBox1 As Windows.Forms.TextBox
    Friend WithEvents lbinfoext As Windows.Forms.Label
    Friend WithEvents upOptionRebuildSW As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbExtractDependencies As Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents swlRebuildTypeSW As Windows.Forms.Label
    Friend WithEvents swfcbRebuild As Windows.Forms.ComboBox
End Class
End Namespace

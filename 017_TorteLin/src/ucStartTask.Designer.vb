<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStartTask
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
        Me.upTask = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nTask = New System.Windows.Forms.Label()
        Me.swfListTask = New System.Windows.Forms.ComboBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.upTask.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'upTask
        '
        Me.upTask.AlwaysRefresh = True
        Me.upTask.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upTask.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upTask.BackColorTitle = System.Drawing.Color.Empty
        Me.upTask.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upTask.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upTask.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upTask.BorderWidht = 1
        Me.upTask.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.System
        Me.upTask.Controls.Add(Me.TableLayoutPanel1)
        Me.upTask.Expand = True
        Me.upTask.ExpandHight = 200
        Me.upTask.Location = New System.Drawing.Point(3, 3)
        Me.upTask.Name = "upTask"
        Me.upTask.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Stretch
        Me.upTask.ShowHighlight = False
        Me.upTask.Size = New System.Drawing.Size(581, 77)
        Me.upTask.StepLine = 15
        Me.upTask.TabIndex = 7
        Me.upTask.Text = "Declanchement d'une tache"
        Me.upTask.Title = "Declanchement d'une tache"
        Me.upTask.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upTask.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nTask, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfListTask, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 31)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(575, 35)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'nTask
        '
        Me.nTask.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nTask.AutoSize = True
        Me.nTask.Location = New System.Drawing.Point(3, 11)
        Me.nTask.Name = "nTask"
        Me.nTask.Size = New System.Drawing.Size(91, 13)
        Me.nTask.TabIndex = 27
        Me.nTask.Text = "Nom de la tache :"
        '
        'swfListTask
        '
        Me.swfListTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfListTask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfListTask.FormattingEnabled = True
        Me.swfListTask.Location = New System.Drawing.Point(100, 7)
        Me.swfListTask.Name = "swfListTask"
        Me.swfListTask.Size = New System.Drawing.Size(472, 21)
        Me.swfListTask.TabIndex = 28
        '
        'ucStartTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.upTask)
        Me.Name = "ucStartTask"
        Me.Size = New System.Drawing.Size(587, 88)
        Me.upTask.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents upTask As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents FontDialog As Windows.Forms.FontDialog
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents nTask As Windows.Forms.Label
    Friend WithEvents ColorDialog1 As Windows.Forms.ColorDialog
    Friend WithEvents swfListTask As Windows.Forms.ComboBox
End Class

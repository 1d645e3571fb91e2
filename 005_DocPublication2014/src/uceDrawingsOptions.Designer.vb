<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uceDrawingsOptions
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
        Me.swupOptionsWord = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swfcbVieweDrawings = New System.Windows.Forms.ComboBox()
        Me.swupOptionsWord.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swupOptionsWord
        '
        Me.swupOptionsWord.AlwaysRefresh = True
        Me.swupOptionsWord.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsWord.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsWord.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swupOptionsWord.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swupOptionsWord.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swupOptionsWord.BorderWidht = 1
        Me.swupOptionsWord.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Gradient2
        Me.swupOptionsWord.Controls.Add(Me.Button1)
        Me.swupOptionsWord.Controls.Add(Me.TableLayoutPanel1)
        Me.swupOptionsWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swupOptionsWord.Expand = True
        Me.swupOptionsWord.ExpandHight = 200
        Me.swupOptionsWord.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsWord.Location = New System.Drawing.Point(0, 0)
        Me.swupOptionsWord.Name = "swupOptionsWord"
        Me.swupOptionsWord.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Only3Side
        Me.swupOptionsWord.ShowHighlight = False
        Me.swupOptionsWord.Size = New System.Drawing.Size(999, 572)
        Me.swupOptionsWord.StepLine = 15
        Me.swupOptionsWord.TabIndex = 96
        Me.swupOptionsWord.Text = "Options d'export eDrawings"
        Me.swupOptionsWord.Title = "Options d'export eDrawings"
        Me.swupOptionsWord.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swupOptionsWord.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(515, 183)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 103
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbVieweDrawings, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(16, 29)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(767, 100)
        Me.TableLayoutPanel1.TabIndex = 102
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Label2"
        '
        'swfcbVieweDrawings
        '
        Me.swfcbVieweDrawings.FormattingEnabled = True
        Me.swfcbVieweDrawings.Location = New System.Drawing.Point(386, 3)
        Me.swfcbVieweDrawings.Name = "swfcbVieweDrawings"
        Me.swfcbVieweDrawings.Size = New System.Drawing.Size(320, 21)
        Me.swfcbVieweDrawings.TabIndex = 2
        '
        'uceDrawingsOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.swupOptionsWord)
        Me.Name = "uceDrawingsOptions"
        Me.Size = New System.Drawing.Size(999, 572)
        Me.swupOptionsWord.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swupOptionsWord As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents swfcbVieweDrawings As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class

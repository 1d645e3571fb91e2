<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucSettingsCounter
    Inherits System.Windows.Forms.UserControl

    'UserControl esrem tarafndan tanma bilgi dkmn temizlemek iin Dispose ileminden yinelenir.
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

    'Windows Narnesi Tasarmcs iin gerekli
    Private components As System.ComponentModel.IContainer

    'NOT: Aadaki yordam Windows Narnesi Tasarmcs iin gereklidir.
    'Windows Narnesi Tasarmc kullanlarak deitirilebilir.  
    'Kod d'zenleyicisini kullanarak deitirmeyin.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucSettingsCounter))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.swfpb_Validation = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ucMain = New SmartCounterWeb.Controls.UserControls.ucMain()
        Me.UcSmartCounter = New UcSmartCounter()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.swfpb_Validation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfpb_Validation, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(550, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(228, 33)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.AutoSize = True
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(33, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AutoSize = True
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(127, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(98, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'swfpb_Validation
        '
        Me.swfpb_Validation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swfpb_Validation.Image = CType(resources.GetObject("swfpb_Validation.Image"), System.Drawing.Image)
        Me.swfpb_Validation.Location = New System.Drawing.Point(0, 0)
        Me.swfpb_Validation.Margin = New System.Windows.Forms.Padding(0)
        Me.swfpb_Validation.Name = "swfpb_Validation"
        Me.swfpb_Validation.Size = New System.Drawing.Size(30, 33)
        Me.swfpb_Validation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.swfpb_Validation.TabIndex = 2
        Me.swfpb_Validation.TabStop = False
        Me.swfpb_Validation.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 563)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(778, 33)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(784, 599)
        Me.TableLayoutPanel3.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ucMain)
        Me.Panel1.Controls.Add(Me.UcSmartCounter)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(778, 554)
        Me.Panel1.TabIndex = 0
        '
        'ucMain
        '
        Me.ucMain.AutoSize = True
        Me.ucMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucMain.BackColor = System.Drawing.Color.Transparent
        Me.ucMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucMain.Location = New System.Drawing.Point(0, 0)
        Me.ucMain.Name = "ucMain"
        Me.ucMain.Size = New System.Drawing.Size(778, 554)
        Me.ucMain.TabIndex = 5
        Me.ucMain.Tag = ""
        '
        'UcSmartCounter
        '
        Me.UcSmartCounter.AutoSize = True
        Me.UcSmartCounter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UcSmartCounter.ClCounter = Nothing
        Me.UcSmartCounter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcSmartCounter.Location = New System.Drawing.Point(0, 0)
        Me.UcSmartCounter.Name = "UcSmartCounter"
        Me.UcSmartCounter.Size = New System.Drawing.Size(778, 554)
        Me.UcSmartCounter.TabIndex = 3
        Me.UcSmartCounter.Tag = "No translation"
        '
        'ucSettingsCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Name = "ucSettingsCounter"
        Me.Size = New System.Drawing.Size(784, 599)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.swfpb_Validation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcSmartCounter As UcSmartCounter
    Friend WithEvents TableLayoutPanel1 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As Global.System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As Global.System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ucMain As SmartCounterWeb.Controls.UserControls.ucMain
    Friend WithEvents TableLayoutPanel2 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfpb_Validation As Global.System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As Global.System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel3 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As Global.System.Windows.Forms.Panel
End Class

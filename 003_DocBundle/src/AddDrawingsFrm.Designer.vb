<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddDrawingsFrm
    Inherits System.Windows.Forms.Form

    'Form referencant la méthode Dispose (pour nettoyer une liste de composants).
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
    'Peut être modifié à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddDrawingsFrm))
        Me.swfgbDestinationFolder = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbAddSection = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfgbDestinationFolder.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfgbDestinationFolder
        '
        Me.swfgbDestinationFolder.AlwaysRefresh = False
        Me.swfgbDestinationFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbDestinationFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbDestinationFolder.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbDestinationFolder.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfgbDestinationFolder.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfgbDestinationFolder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfgbDestinationFolder.BorderWidht = 1
        Me.swfgbDestinationFolder.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Gradient3
        Me.swfgbDestinationFolder.Controls.Add(Me.swfbAddSection)
        Me.swfgbDestinationFolder.Controls.Add(Me.ComboBox1)
        Me.swfgbDestinationFolder.Controls.Add(Me.PictureBox10)
        Me.swfgbDestinationFolder.Expand = True
        Me.swfgbDestinationFolder.ExpandHight = 200
        Me.swfgbDestinationFolder.ForeColor = System.Drawing.Color.Black
        Me.swfgbDestinationFolder.Location = New System.Drawing.Point(12, 12)
        Me.swfgbDestinationFolder.Name = "swfgbDestinationFolder"
        Me.swfgbDestinationFolder.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.W2000
        Me.swfgbDestinationFolder.ShowHighlight = False
        Me.swfgbDestinationFolder.Size = New System.Drawing.Size(561, 80)
        Me.swfgbDestinationFolder.StepLine = 15
        Me.swfgbDestinationFolder.TabIndex = 10
        Me.swfgbDestinationFolder.Text = "Groupe de destination"
        Me.swfgbDestinationFolder.Title = "Groupe de destination"
        Me.swfgbDestinationFolder.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfgbDestinationFolder.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfbAddSection
        '
        Me.swfbAddSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddSection.Image = CType(resources.GetObject("swfbAddSection.Image"), System.Drawing.Image)
        Me.swfbAddSection.Location = New System.Drawing.Point(517, 38)
        Me.swfbAddSection.Name = "swfbAddSection"
        Me.swfbAddSection.Size = New System.Drawing.Size(30, 30)
        Me.swfbAddSection.TabIndex = 44
        Me.swfbAddSection.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(55, 43)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(451, 21)
        Me.ComboBox1.TabIndex = 43
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(13, 35)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 42
        Me.PictureBox10.TabStop = False
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.Location = New System.Drawing.Point(391, 98)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(88, 26)
        Me.swfbApply.TabIndex = 12
        Me.swfbApply.Text = "OK"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(485, 98)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 11
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'AddDrawingsFrm
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(585, 131)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfgbDestinationFolder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(601, 165)
        Me.Name = "AddDrawingsFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AddDrawingsFrm"
        Me.swfgbDestinationFolder.ResumeLayout(False)
        Me.swfgbDestinationFolder.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swfgbDestinationFolder As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbAddSection As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents swfbApply As Button
    Friend WithEvents swfbCancel As Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFileNameField
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtFields = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VariablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FonctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionDuFichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateDaujourdhuiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HorodatageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnéeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JoursToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeuresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinutesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EtatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFields
        '
        Me.txtFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFields.Location = New System.Drawing.Point(2, 2)
        Me.txtFields.Name = "txtFields"
        Me.txtFields.Size = New System.Drawing.Size(306, 20)
        Me.txtFields.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFields, "-")
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button1.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button1.Location = New System.Drawing.Point(312, -1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 26)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "è"
        Me.ToolTip1.SetToolTip(Me.Button1, "Valeurs")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VariablesToolStripMenuItem, Me.FonctionsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 70)
        '
        'VariablesToolStripMenuItem
        '
        Me.VariablesToolStripMenuItem.Name = "VariablesToolStripMenuItem"
        Me.VariablesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.VariablesToolStripMenuItem.Text = "Variables"
        Me.VariablesToolStripMenuItem.ToolTipText = "Variables"
        '
        'FonctionsToolStripMenuItem
        '
        Me.FonctionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VersionDuFichierToolStripMenuItem, Me.DateDaujourdhuiToolStripMenuItem, Me.HorodatageToolStripMenuItem, Me.AnnéeToolStripMenuItem, Me.JoursToolStripMenuItem, Me.HeuresToolStripMenuItem, Me.MinutesToolStripMenuItem, Me.SecondesToolStripMenuItem, Me.ConfigurationToolStripMenuItem, Me.EtatToolStripMenuItem})
        Me.FonctionsToolStripMenuItem.Name = "FonctionsToolStripMenuItem"
        Me.FonctionsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FonctionsToolStripMenuItem.Text = "Fonctions"
        Me.FonctionsToolStripMenuItem.ToolTipText = "Variables"
        '
        'VersionDuFichierToolStripMenuItem
        '
        Me.VersionDuFichierToolStripMenuItem.Name = "VersionDuFichierToolStripMenuItem"
        Me.VersionDuFichierToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.VersionDuFichierToolStripMenuItem.Tag = "|I#Version|"
        Me.VersionDuFichierToolStripMenuItem.Text = "Version du fichier"
        '
        'DateDaujourdhuiToolStripMenuItem
        '
        Me.DateDaujourdhuiToolStripMenuItem.Name = "DateDaujourdhuiToolStripMenuItem"
        Me.DateDaujourdhuiToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DateDaujourdhuiToolStripMenuItem.Tag = "|I#Date|"
        Me.DateDaujourdhuiToolStripMenuItem.Text = "Date d'aujourd'hui"
        '
        'HorodatageToolStripMenuItem
        '
        Me.HorodatageToolStripMenuItem.Name = "HorodatageToolStripMenuItem"
        Me.HorodatageToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.HorodatageToolStripMenuItem.Tag = "|I#Timestamp|"
        Me.HorodatageToolStripMenuItem.Text = "Horodatage"
        '
        'AnnéeToolStripMenuItem
        '
        Me.AnnéeToolStripMenuItem.Name = "AnnéeToolStripMenuItem"
        Me.AnnéeToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AnnéeToolStripMenuItem.Tag = "|I#Year|"
        Me.AnnéeToolStripMenuItem.Text = "Année"
        '
        'JoursToolStripMenuItem
        '
        Me.JoursToolStripMenuItem.Name = "JoursToolStripMenuItem"
        Me.JoursToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.JoursToolStripMenuItem.Tag = "|I#DayDigits|"
        Me.JoursToolStripMenuItem.Text = "Jours"
        '
        'HeuresToolStripMenuItem
        '
        Me.HeuresToolStripMenuItem.Name = "HeuresToolStripMenuItem"
        Me.HeuresToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.HeuresToolStripMenuItem.Tag = "|I#Hours|"
        Me.HeuresToolStripMenuItem.Text = "Heures"
        '
        'MinutesToolStripMenuItem
        '
        Me.MinutesToolStripMenuItem.Name = "MinutesToolStripMenuItem"
        Me.MinutesToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.MinutesToolStripMenuItem.Tag = "|I#Minutes|"
        Me.MinutesToolStripMenuItem.Text = "Minutes"
        '
        'SecondesToolStripMenuItem
        '
        Me.SecondesToolStripMenuItem.Name = "SecondesToolStripMenuItem"
        Me.SecondesToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SecondesToolStripMenuItem.Tag = "|I#Secondes|"
        Me.SecondesToolStripMenuItem.Text = "Secondes"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ConfigurationToolStripMenuItem.Tag = "|I#Configuration|"
        Me.ConfigurationToolStripMenuItem.Text = "Configuration"
        '
        'EtatToolStripMenuItem
        '
        Me.EtatToolStripMenuItem.Name = "EtatToolStripMenuItem"
        Me.EtatToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.EtatToolStripMenuItem.Tag = "|I#State|"
        Me.EtatToolStripMenuItem.Text = "Etat"
        '
        'ucFileNameField
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.txtFields)
        Me.Controls.Add(Me.Button1)
        Me.Name = "ucFileNameField"
        Me.Size = New System.Drawing.Size(348, 28)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFields As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents VariablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FonctionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionDuFichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateDaujourdhuiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HorodatageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnnéeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MinutesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JoursToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeuresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EtatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucListCounter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucListCounter))
        Me.swfcbCounterSelect = New System.Windows.Forms.ComboBox()
        Me.swfbSettings = New System.Windows.Forms.Button()
        Me.swfttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'swfcbCounterSelect
        '
        Me.swfcbCounterSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbCounterSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbCounterSelect.FormattingEnabled = True
        Me.swfcbCounterSelect.Location = New System.Drawing.Point(0, 1)
        Me.swfcbCounterSelect.Name = "swfcbCounterSelect"
        Me.swfcbCounterSelect.Size = New System.Drawing.Size(313, 21)
        Me.swfcbCounterSelect.TabIndex = 0
        Me.swfttInfo.SetToolTip(Me.swfcbCounterSelect, "Liste des compteurs existant")
        '
        'swfbSettings
        '
        Me.swfbSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbSettings.Image = CType(resources.GetObject("swfbSettings.Image"), System.Drawing.Image)
        Me.swfbSettings.Location = New System.Drawing.Point(319, 0)
        Me.swfbSettings.Name = "swfbSettings"
        Me.swfbSettings.Size = New System.Drawing.Size(37, 24)
        Me.swfbSettings.TabIndex = 1
        Me.swfttInfo.SetToolTip(Me.swfbSettings, "Paramétrage de SmartCounter")
        Me.swfbSettings.UseVisualStyleBackColor = True
        '
        'ucListCounter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.swfbSettings)
        Me.Controls.Add(Me.swfcbCounterSelect)
        Me.Name = "ucListCounter"
        Me.Size = New System.Drawing.Size(355, 24)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swfcbCounterSelect As System.Windows.Forms.ComboBox
    Friend WithEvents swfbSettings As System.Windows.Forms.Button
    Friend WithEvents swfttInfo As System.Windows.Forms.ToolTip

End Class

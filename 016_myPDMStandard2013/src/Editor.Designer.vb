<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Editor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Editor))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.FontComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.FontSizeComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoldButton = New System.Windows.Forms.ToolStripButton()
        Me.ItalicButton = New System.Windows.Forms.ToolStripButton()
        Me.StrikeThroughButton = New System.Windows.Forms.ToolStripButton()
        Me.UnderlineButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FontColorButton = New System.Windows.Forms.ToolStripButton()
        Me.BackColorButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RedirectToOriginalPageToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.swftsbAddPdmVars = New System.Windows.Forms.ToolStripButton()
        Me.HyperlinkButton = New System.Windows.Forms.ToolStripButton()
        Me.ImageButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.JustifyLeftButton = New System.Windows.Forms.ToolStripButton()
        Me.JustifyCenterButton = New System.Windows.Forms.ToolStripButton()
        Me.JustifyRightButton = New System.Windows.Forms.ToolStripButton()
        Me.JustifyFullButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.OrderedListButton = New System.Windows.Forms.ToolStripButton()
        Me.UnorderedListButton = New System.Windows.Forms.ToolStripButton()
        Me.OutdentButton = New System.Windows.Forms.ToolStripButton()
        Me.IndentButton = New System.Windows.Forms.ToolStripButton()
        Me.SourceBouton = New System.Windows.Forms.ToolStripButton()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FontComboBox, Me.FontSizeComboBox, Me.ToolStripSeparator1, Me.BoldButton, Me.ItalicButton, Me.StrikeThroughButton, Me.UnderlineButton, Me.ToolStripSeparator2, Me.FontColorButton, Me.BackColorButton, Me.ToolStripSeparator3, Me.RedirectToOriginalPageToolStripButton, Me.swftsbAddPdmVars, Me.HyperlinkButton, Me.ImageButton, Me.ToolStripSeparator4, Me.JustifyLeftButton, Me.JustifyCenterButton, Me.JustifyRightButton, Me.JustifyFullButton, Me.ToolStripSeparator5, Me.OrderedListButton, Me.UnorderedListButton, Me.OutdentButton, Me.IndentButton, Me.SourceBouton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(796, 27)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'FontComboBox
        '
        Me.FontComboBox.Name = "FontComboBox"
        Me.FontComboBox.Size = New System.Drawing.Size(190, 27)
        Me.FontComboBox.ToolTipText = "Font"
        '
        'FontSizeComboBox
        '
        Me.FontSizeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FontSizeComboBox.Name = "FontSizeComboBox"
        Me.FontSizeComboBox.Size = New System.Drawing.Size(75, 27)
        Me.FontSizeComboBox.ToolTipText = "Font Size"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'BoldButton
        '
        Me.BoldButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BoldButton.Image = CType(resources.GetObject("BoldButton.Image"), System.Drawing.Image)
        Me.BoldButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BoldButton.Name = "BoldButton"
        Me.BoldButton.Size = New System.Drawing.Size(24, 24)
        Me.BoldButton.Text = "Boldt"
        Me.BoldButton.ToolTipText = "Bold5"
        '
        'ItalicButton
        '
        Me.ItalicButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ItalicButton.Image = CType(resources.GetObject("ItalicButton.Image"), System.Drawing.Image)
        Me.ItalicButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItalicButton.Name = "ItalicButton"
        Me.ItalicButton.Size = New System.Drawing.Size(24, 24)
        Me.ItalicButton.Text = "Italic"
        Me.ItalicButton.ToolTipText = "Italic"
        '
        'StrikeThroughButton
        '
        Me.StrikeThroughButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StrikeThroughButton.Image = Global.myPDMStandard2013.My.Resources.Resources.StrikeThrough
        Me.StrikeThroughButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StrikeThroughButton.Name = "StrikeThroughButton"
        Me.StrikeThroughButton.Size = New System.Drawing.Size(24, 24)
        Me.StrikeThroughButton.Text = "StrikeThrough"
        '
        'UnderlineButton
        '
        Me.UnderlineButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnderlineButton.Image = CType(resources.GetObject("UnderlineButton.Image"), System.Drawing.Image)
        Me.UnderlineButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnderlineButton.Name = "UnderlineButton"
        Me.UnderlineButton.Size = New System.Drawing.Size(24, 24)
        Me.UnderlineButton.Text = "Underline"
        Me.UnderlineButton.ToolTipText = "Underline"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'FontColorButton
        '
        Me.FontColorButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FontColorButton.Image = Global.myPDMStandard2013.My.Resources.Resources.color
        Me.FontColorButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FontColorButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FontColorButton.Name = "FontColorButton"
        Me.FontColorButton.Size = New System.Drawing.Size(24, 24)
        Me.FontColorButton.Text = "Font Color"
        Me.FontColorButton.ToolTipText = "Font Color"
        '
        'BackColorButton
        '
        Me.BackColorButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackColorButton.Image = Global.myPDMStandard2013.My.Resources.Resources.backcolor
        Me.BackColorButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackColorButton.Name = "BackColorButton"
        Me.BackColorButton.Size = New System.Drawing.Size(24, 24)
        Me.BackColorButton.Text = "Back Color"
        Me.BackColorButton.ToolTipText = "Back Color"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'RedirectToOriginalPageToolStripButton
        '
        Me.RedirectToOriginalPageToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RedirectToOriginalPageToolStripButton.Image = CType(resources.GetObject("RedirectToOriginalPageToolStripButton.Image"), System.Drawing.Image)
        Me.RedirectToOriginalPageToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RedirectToOriginalPageToolStripButton.Name = "RedirectToOriginalPageToolStripButton"
        Me.RedirectToOriginalPageToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.RedirectToOriginalPageToolStripButton.Text = "Renvoi vers le document original"
        '
        'swftsbAddPdmVars
        '
        Me.swftsbAddPdmVars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAddPdmVars.Image = CType(resources.GetObject("swftsbAddPdmVars.Image"), System.Drawing.Image)
        Me.swftsbAddPdmVars.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAddPdmVars.Name = "swftsbAddPdmVars"
        Me.swftsbAddPdmVars.Size = New System.Drawing.Size(24, 24)
        Me.swftsbAddPdmVars.Text = "Ajout de variables PDM"
        '
        'HyperlinkButton
        '
        Me.HyperlinkButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HyperlinkButton.Image = CType(resources.GetObject("HyperlinkButton.Image"), System.Drawing.Image)
        Me.HyperlinkButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HyperlinkButton.Name = "HyperlinkButton"
        Me.HyperlinkButton.Size = New System.Drawing.Size(24, 24)
        Me.HyperlinkButton.Text = "Hyperlink"
        Me.HyperlinkButton.ToolTipText = "Hyperlink"
        '
        'ImageButton
        '
        Me.ImageButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImageButton.Image = Global.myPDMStandard2013.My.Resources.Resources.Picture
        Me.ImageButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImageButton.Name = "ImageButton"
        Me.ImageButton.Size = New System.Drawing.Size(24, 24)
        Me.ImageButton.Text = "Image"
        Me.ImageButton.ToolTipText = "Image"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'JustifyLeftButton
        '
        Me.JustifyLeftButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.JustifyLeftButton.Image = CType(resources.GetObject("JustifyLeftButton.Image"), System.Drawing.Image)
        Me.JustifyLeftButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.JustifyLeftButton.Name = "JustifyLeftButton"
        Me.JustifyLeftButton.Size = New System.Drawing.Size(24, 24)
        Me.JustifyLeftButton.Text = "Justify Left"
        '
        'JustifyCenterButton
        '
        Me.JustifyCenterButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.JustifyCenterButton.Image = CType(resources.GetObject("JustifyCenterButton.Image"), System.Drawing.Image)
        Me.JustifyCenterButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.JustifyCenterButton.Name = "JustifyCenterButton"
        Me.JustifyCenterButton.Size = New System.Drawing.Size(24, 24)
        Me.JustifyCenterButton.Text = "Justify Center"
        '
        'JustifyRightButton
        '
        Me.JustifyRightButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.JustifyRightButton.Image = CType(resources.GetObject("JustifyRightButton.Image"), System.Drawing.Image)
        Me.JustifyRightButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.JustifyRightButton.Name = "JustifyRightButton"
        Me.JustifyRightButton.Size = New System.Drawing.Size(24, 24)
        Me.JustifyRightButton.Text = "Justify Right"
        '
        'JustifyFullButton
        '
        Me.JustifyFullButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.JustifyFullButton.Image = CType(resources.GetObject("JustifyFullButton.Image"), System.Drawing.Image)
        Me.JustifyFullButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.JustifyFullButton.Name = "JustifyFullButton"
        Me.JustifyFullButton.Size = New System.Drawing.Size(24, 24)
        Me.JustifyFullButton.Text = "Justify Full"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'OrderedListButton
        '
        Me.OrderedListButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OrderedListButton.Image = CType(resources.GetObject("OrderedListButton.Image"), System.Drawing.Image)
        Me.OrderedListButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OrderedListButton.Name = "OrderedListButton"
        Me.OrderedListButton.Size = New System.Drawing.Size(24, 24)
        Me.OrderedListButton.Text = "Ordered List"
        '
        'UnorderedListButton
        '
        Me.UnorderedListButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnorderedListButton.Image = CType(resources.GetObject("UnorderedListButton.Image"), System.Drawing.Image)
        Me.UnorderedListButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnorderedListButton.Name = "UnorderedListButton"
        Me.UnorderedListButton.Size = New System.Drawing.Size(24, 24)
        Me.UnorderedListButton.Text = "Unordered List"
        '
        'OutdentButton
        '
        Me.OutdentButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OutdentButton.Image = CType(resources.GetObject("OutdentButton.Image"), System.Drawing.Image)
        Me.OutdentButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OutdentButton.Name = "OutdentButton"
        Me.OutdentButton.Size = New System.Drawing.Size(24, 24)
        Me.OutdentButton.Text = "Outdent"
        '
        'IndentButton
        '
        Me.IndentButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IndentButton.Image = CType(resources.GetObject("IndentButton.Image"), System.Drawing.Image)
        Me.IndentButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IndentButton.Name = "IndentButton"
        Me.IndentButton.Size = New System.Drawing.Size(24, 24)
        Me.IndentButton.Text = "Indent"
        '
        'SourceBouton
        '
        Me.SourceBouton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SourceBouton.Image = CType(resources.GetObject("SourceBouton.Image"), System.Drawing.Image)
        Me.SourceBouton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SourceBouton.Name = "SourceBouton"
        Me.SourceBouton.Size = New System.Drawing.Size(24, 24)
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 27)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(796, 238)
        Me.WebBrowser.TabIndex = 1
        '
        'Editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WebBrowser)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Editor"
        Me.Size = New System.Drawing.Size(796, 265)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents FontComboBox As ToolStripComboBox
    Friend WithEvents FontSizeComboBox As ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents BoldButton As ToolStripButton
    Friend WithEvents ItalicButton As ToolStripButton
    Friend WithEvents UnderlineButton As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents FontColorButton As ToolStripButton
    Friend WithEvents BackColorButton As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents HyperlinkButton As ToolStripButton
    Friend WithEvents ImageButton As ToolStripButton
    Friend WithEvents JustifyLeftButton As ToolStripButton
    Friend WithEvents JustifyCenterButton As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents JustifyRightButton As ToolStripButton
    Friend WithEvents JustifyFullButton As ToolStripButton
    Friend WithEvents OrderedListButton As ToolStripButton
    Friend WithEvents UnorderedListButton As ToolStripButton
    Friend WithEvents WebBrowser As WebBrowser
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents OutdentButton As ToolStripButton
    Friend WithEvents IndentButton As ToolStripButton
    Friend WithEvents StrikeThroughButton As ToolStripButton
    Friend WithEvents swftsbAddPdmVars As ToolStripButton
    Friend WithEvents RedirectToOriginalPageToolStripButton As ToolStripButton
    Friend WithEvents SourceBouton As ToolStripButton
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWatchReservations
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWatchReservations))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmSMCXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmSCV = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfbOK = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.swfUpLstReserv = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.swftbSearch = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swfsbExportCSV = New System.Windows.Forms.ToolStripButton()
        Me.swflvReserv = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.swfUpLstReserv.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmSMCXML, Me.swftsmSCV})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(311, 48)
        '
        'swftsmSMCXML
        '
        Me.swftsmSMCXML.Image = Global.torneLix.RD.Tools.SmartCounter.My.Resources.Resources.Range1
        Me.swftsmSMCXML.Name = "swftsmSMCXML"
        Me.swftsmSMCXML.Size = New System.Drawing.Size(310, 22)
        Me.swftsmSMCXML.Text = "Réexporter le fichier de réservation (.smcxml)"
        '
        'swftsmSCV
        '
        Me.swftsmSCV.Name = "swftsmSCV"
        Me.swftsmSCV.Size = New System.Drawing.Size(310, 22)
        Me.swftsmSCV.Text = "Réexporter les valeurs au format csv"
        '
        'swfbOK
        '
        Me.swfbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOK.Location = New System.Drawing.Point(892, 337)
        Me.swfbOK.Name = "swfbOK"
        Me.swfbOK.Size = New System.Drawing.Size(100, 26)
        Me.swfbOK.TabIndex = 1
        Me.swfbOK.Text = "OK"
        Me.swfbOK.UseVisualStyleBackColor = True
        '
        'swfUpLstReserv
        '
        Me.swfUpLstReserv.AlwaysRefresh = False
        Me.swfUpLstReserv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.swfUpLstReserv.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfUpLstReserv.BackColorTitle = System.Drawing.Color.Empty
        Me.swfUpLstReserv.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfUpLstReserv.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfUpLstReserv.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfUpLstReserv.BorderWidht = 1
        Me.swfUpLstReserv.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.swfUpLstReserv.Controls.Add(Me.PictureBox1)
        Me.swfUpLstReserv.Controls.Add(Me.swftbSearch)
        Me.swfUpLstReserv.Controls.Add(Me.ToolStrip1)
        Me.swfUpLstReserv.Controls.Add(Me.swflvReserv)
        Me.swfUpLstReserv.Expand = True
        Me.swfUpLstReserv.ExpandHight = 200
        Me.swfUpLstReserv.ForeColor = System.Drawing.Color.Black
        Me.swfUpLstReserv.Location = New System.Drawing.Point(2, 7)
        Me.swfUpLstReserv.Name = "swfUpLstReserv"
        Me.swfUpLstReserv.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.swfUpLstReserv.ShowHighlight = False
        Me.swfUpLstReserv.Size = New System.Drawing.Size(1002, 324)
        Me.swfUpLstReserv.StepLine = 15
        Me.swfUpLstReserv.TabIndex = 38
        Me.swfUpLstReserv.Text = "Liste des réservations"
        Me.swfUpLstReserv.Title = "Liste des réservations"
        Me.swfUpLstReserv.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfUpLstReserv.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.torneLix.RD.Tools.SmartCounter.My.Resources.Resources._2018_10_26_153010
        Me.PictureBox1.Location = New System.Drawing.Point(234, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 72
        Me.PictureBox1.TabStop = False
        '
        'swftbSearch
        '
        Me.swftbSearch.Location = New System.Drawing.Point(50, 39)
        Me.swftbSearch.Name = "swftbSearch"
        Me.swftbSearch.Size = New System.Drawing.Size(202, 20)
        Me.swftbSearch.TabIndex = 70
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfsbExportCSV})
        Me.ToolStrip1.Location = New System.Drawing.Point(10, 37)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip1.TabIndex = 69
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swfsbExportCSV
        '
        Me.swfsbExportCSV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfsbExportCSV.Image = CType(resources.GetObject("swfsbExportCSV.Image"), System.Drawing.Image)
        Me.swfsbExportCSV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfsbExportCSV.Name = "swfsbExportCSV"
        Me.swfsbExportCSV.Size = New System.Drawing.Size(23, 22)
        Me.swfsbExportCSV.Text = "Export Excel sans Tab"
        Me.swfsbExportCSV.ToolTipText = "Export Excel sans Tabulation"
        '
        'swflvReserv
        '
        Me.swflvReserv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.swflvReserv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader7, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.swflvReserv.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvReserv.FullRowSelect = True
        Me.swflvReserv.Location = New System.Drawing.Point(10, 65)
        Me.swflvReserv.MultiSelect = False
        Me.swflvReserv.Name = "swflvReserv"
        Me.swflvReserv.Size = New System.Drawing.Size(980, 247)
        Me.swflvReserv.TabIndex = 0
        Me.swflvReserv.UseCompatibleStateImageBehavior = False
        Me.swflvReserv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Compteur"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nom réservation"
        Me.ColumnHeader2.Width = 130
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Nombre"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Valeur de début"
        Me.ColumnHeader4.Width = 130
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Valeur de fin"
        Me.ColumnHeader7.Width = 130
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Utilisateur"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Commentaire"
        Me.ColumnHeader6.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Date de création"
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Heure"
        '
        'frmWatchReservations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 372)
        Me.Controls.Add(Me.swfUpLstReserv)
        Me.Controls.Add(Me.swfbOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(578, 341)
        Me.Name = "frmWatchReservations"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SmartCounter"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.swfUpLstReserv.ResumeLayout(False)
        Me.swfUpLstReserv.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swflvReserv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfbOK As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents swftsmSMCXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmSCV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfUpLstReserv As UserPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents swfsbExportCSV As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents swftbSearch As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ColumnHeader9 As ColumnHeader
End Class

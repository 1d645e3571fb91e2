<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCheckinOptions
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfCheckInAnalyseMultiAuto = New System.Windows.Forms.CheckBox()
        Me.swfLabelCheckIn3 = New System.Windows.Forms.Label()
        Me.swfLabelCheckIn2 = New System.Windows.Forms.Label()
        Me.swfcbCheckInAnalyse = New System.Windows.Forms.CheckBox()
        Me.upOptionsLock = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbCheckInEx = New System.Windows.Forms.CheckBox()
        Me.swftxtCheckInEx = New System.Windows.Forms.TextBox()
        Me.swftxtCommentCheckin = New System.Windows.Forms.TextBox()
        Me.Label399 = New System.Windows.Forms.Label()
        Me.swfcvOverwriteLatestVersion = New System.Windows.Forms.CheckBox()
        Me.swfcvRemoveLocalCopy = New System.Windows.Forms.CheckBox()
        Me.swfcbKeepLocked = New System.Windows.Forms.CheckBox()
        Me.swfcbIgnoreRefsOutsideVault = New System.Windows.Forms.CheckBox()
        Me.swfcbIgnoreRefsNotLockedByCaller = New System.Windows.Forms.CheckBox()
        Me.swfcbIgnoreCorruptFile = New System.Windows.Forms.CheckBox()
        Me.swcbFailOnRegenerationNeed = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.upOptionsLock.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.UserPanel1)
        Me.Panel1.Controls.Add(Me.upOptionsLock)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(908, 325)
        Me.Panel1.TabIndex = 19
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Classic
        Me.UserPanel1.Controls.Add(Me.swfCheckInAnalyseMultiAuto)
        Me.UserPanel1.Controls.Add(Me.swfLabelCheckIn3)
        Me.UserPanel1.Controls.Add(Me.swfLabelCheckIn2)
        Me.UserPanel1.Controls.Add(Me.swfcbCheckInAnalyse)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 63
        Me.UserPanel1.Location = New System.Drawing.Point(0, 239)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SingleBorder
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(908, 82)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 19
        Me.UserPanel1.Title = ""
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfCheckInAnalyseMultiAuto
        '
        Me.swfCheckInAnalyseMultiAuto.AutoSize = True
        Me.swfCheckInAnalyseMultiAuto.Location = New System.Drawing.Point(48, 64)
        Me.swfCheckInAnalyseMultiAuto.Name = "swfCheckInAnalyseMultiAuto"
        Me.swfCheckInAnalyseMultiAuto.Size = New System.Drawing.Size(580, 17)
        Me.swfCheckInAnalyseMultiAuto.TabIndex = 4
        Me.swfCheckInAnalyseMultiAuto.Text = "En cas de résultat multiple, prendre le fichier qui correspond au mieux à la struc" & _
    "ture de dossier de l'ancienne référence"
        Me.swfCheckInAnalyseMultiAuto.UseVisualStyleBackColor = True
        '
        'swfLabelCheckIn3
        '
        Me.swfLabelCheckIn3.AutoSize = True
        Me.swfLabelCheckIn3.Location = New System.Drawing.Point(45, 45)
        Me.swfLabelCheckIn3.Name = "swfLabelCheckIn3"
        Me.swfLabelCheckIn3.Size = New System.Drawing.Size(622, 13)
        Me.swfLabelCheckIn3.TabIndex = 3
        Me.swfLabelCheckIn3.Text = "Si le lien est rompu il  cherchera le fichier correspondant dans le coffre et rec" & _
    "réera la référence si le fichier correspondant est trouvé"
        '
        'swfLabelCheckIn2
        '
        Me.swfLabelCheckIn2.AutoSize = True
        Me.swfLabelCheckIn2.Location = New System.Drawing.Point(45, 26)
        Me.swfLabelCheckIn2.Name = "swfLabelCheckIn2"
        Me.swfLabelCheckIn2.Size = New System.Drawing.Size(413, 13)
        Me.swfLabelCheckIn2.TabIndex = 3
        Me.swfLabelCheckIn2.Text = "L'outils va analyser les références SolidWorks et le comparer avec les référence " & _
    "PDM."
        '
        'swfcbCheckInAnalyse
        '
        Me.swfcbCheckInAnalyse.AutoSize = True
        Me.swfcbCheckInAnalyse.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfcbCheckInAnalyse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfcbCheckInAnalyse.Location = New System.Drawing.Point(32, 3)
        Me.swfcbCheckInAnalyse.Name = "swfcbCheckInAnalyse"
        Me.swfcbCheckInAnalyse.Size = New System.Drawing.Size(431, 22)
        Me.swfcbCheckInAnalyse.TabIndex = 2
        Me.swfcbCheckInAnalyse.Text = "Analyse et Correction des références des fichiers SolidWorks"
        Me.swfcbCheckInAnalyse.UseVisualStyleBackColor = True
        '
        'upOptionsLock
        '
        Me.upOptionsLock.AlwaysRefresh = True
        Me.upOptionsLock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOptionsLock.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upOptionsLock.BackColorTitle = System.Drawing.Color.Empty
        Me.upOptionsLock.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upOptionsLock.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upOptionsLock.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upOptionsLock.BorderWidht = 1
        Me.upOptionsLock.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Classic
        Me.upOptionsLock.Controls.Add(Me.TableLayoutPanel7)
        Me.upOptionsLock.Controls.Add(Me.swfcvOverwriteLatestVersion)
        Me.upOptionsLock.Controls.Add(Me.swfcvRemoveLocalCopy)
        Me.upOptionsLock.Controls.Add(Me.swfcbKeepLocked)
        Me.upOptionsLock.Controls.Add(Me.swfcbIgnoreRefsOutsideVault)
        Me.upOptionsLock.Controls.Add(Me.swfcbIgnoreRefsNotLockedByCaller)
        Me.upOptionsLock.Controls.Add(Me.swfcbIgnoreCorruptFile)
        Me.upOptionsLock.Controls.Add(Me.swcbFailOnRegenerationNeed)
        Me.upOptionsLock.Expand = True
        Me.upOptionsLock.ExpandHight = 133
        Me.upOptionsLock.Location = New System.Drawing.Point(0, 0)
        Me.upOptionsLock.Margin = New System.Windows.Forms.Padding(0)
        Me.upOptionsLock.Name = "upOptionsLock"
        Me.upOptionsLock.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SingleBorder
        Me.upOptionsLock.ShowHighlight = False
        Me.upOptionsLock.Size = New System.Drawing.Size(908, 238)
        Me.upOptionsLock.StepLine = 15
        Me.upOptionsLock.TabIndex = 18
        Me.upOptionsLock.Text = "Options d'archivage"
        Me.upOptionsLock.Title = "Options d'archivage"
        Me.upOptionsLock.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upOptionsLock.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.swfcbCheckInEx, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.swftxtCheckInEx, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.swftxtCommentCheckin, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label399, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(29, 26)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(876, 50)
        Me.TableLayoutPanel7.TabIndex = 15
        '
        'swfcbCheckInEx
        '
        Me.swfcbCheckInEx.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbCheckInEx.AutoSize = True
        Me.swfcbCheckInEx.Location = New System.Drawing.Point(3, 29)
        Me.swfcbCheckInEx.Name = "swfcbCheckInEx"
        Me.swfcbCheckInEx.Size = New System.Drawing.Size(152, 17)
        Me.swfcbCheckInEx.TabIndex = 26
        Me.swfcbCheckInEx.Text = "Uniquement les extensions"
        Me.swfcbCheckInEx.UseVisualStyleBackColor = True
        '
        'swftxtCheckInEx
        '
        Me.swftxtCheckInEx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtCheckInEx.Enabled = False
        Me.swftxtCheckInEx.Location = New System.Drawing.Point(161, 28)
        Me.swftxtCheckInEx.Name = "swftxtCheckInEx"
        Me.swftxtCheckInEx.Size = New System.Drawing.Size(712, 20)
        Me.swftxtCheckInEx.TabIndex = 25
        '
        'swftxtCommentCheckin
        '
        Me.swftxtCommentCheckin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtCommentCheckin.Location = New System.Drawing.Point(161, 3)
        Me.swftxtCommentCheckin.Name = "swftxtCommentCheckin"
        Me.swftxtCommentCheckin.Size = New System.Drawing.Size(712, 20)
        Me.swftxtCommentCheckin.TabIndex = 5
        '
        'Label399
        '
        Me.Label399.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label399.AutoSize = True
        Me.Label399.Location = New System.Drawing.Point(3, 6)
        Me.Label399.Name = "Label399"
        Me.Label399.Size = New System.Drawing.Size(129, 13)
        Me.Label399.TabIndex = 4
        Me.Label399.Text = "Commentaire d'archivage:"
        '
        'swfcvOverwriteLatestVersion
        '
        Me.swfcvOverwriteLatestVersion.AutoSize = True
        Me.swfcvOverwriteLatestVersion.Location = New System.Drawing.Point(32, 214)
        Me.swfcvOverwriteLatestVersion.Name = "swfcvOverwriteLatestVersion"
        Me.swfcvOverwriteLatestVersion.Size = New System.Drawing.Size(331, 17)
        Me.swfcvOverwriteLatestVersion.TabIndex = 1
        Me.swfcvOverwriteLatestVersion.Text = "Remplacer la version la plus récente du fichier lors de l'archivage"
        Me.swfcvOverwriteLatestVersion.UseVisualStyleBackColor = True
        '
        'swfcvRemoveLocalCopy
        '
        Me.swfcvRemoveLocalCopy.AutoSize = True
        Me.swfcvRemoveLocalCopy.Location = New System.Drawing.Point(32, 191)
        Me.swfcvRemoveLocalCopy.Name = "swfcvRemoveLocalCopy"
        Me.swfcvRemoveLocalCopy.Size = New System.Drawing.Size(138, 17)
        Me.swfcvRemoveLocalCopy.TabIndex = 1
        Me.swfcvRemoveLocalCopy.Text = "Supprimer la copie local"
        Me.swfcvRemoveLocalCopy.UseVisualStyleBackColor = True
        '
        'swfcbKeepLocked
        '
        Me.swfcbKeepLocked.AutoSize = True
        Me.swfcbKeepLocked.Location = New System.Drawing.Point(32, 168)
        Me.swfcbKeepLocked.Name = "swfcbKeepLocked"
        Me.swfcbKeepLocked.Size = New System.Drawing.Size(263, 17)
        Me.swfcbKeepLocked.TabIndex = 0
        Me.swfcbKeepLocked.Text = "Garder le fichier extrait après avoir pris une version"
        Me.swfcbKeepLocked.UseVisualStyleBackColor = True
        '
        'swfcbIgnoreRefsOutsideVault
        '
        Me.swfcbIgnoreRefsOutsideVault.AutoSize = True
        Me.swfcbIgnoreRefsOutsideVault.Location = New System.Drawing.Point(32, 146)
        Me.swfcbIgnoreRefsOutsideVault.Name = "swfcbIgnoreRefsOutsideVault"
        Me.swfcbIgnoreRefsOutsideVault.Size = New System.Drawing.Size(306, 17)
        Me.swfcbIgnoreRefsOutsideVault.TabIndex = 0
        Me.swfcbIgnoreRefsOutsideVault.Text = "Ignorer les références aux fichiers en dehors du coffre PDM"
        Me.swfcbIgnoreRefsOutsideVault.UseVisualStyleBackColor = True
        '
        'swfcbIgnoreRefsNotLockedByCaller
        '
        Me.swfcbIgnoreRefsNotLockedByCaller.AutoSize = True
        Me.swfcbIgnoreRefsNotLockedByCaller.Location = New System.Drawing.Point(32, 125)
        Me.swfcbIgnoreRefsNotLockedByCaller.Name = "swfcbIgnoreRefsNotLockedByCaller"
        Me.swfcbIgnoreRefsNotLockedByCaller.Size = New System.Drawing.Size(312, 17)
        Me.swfcbIgnoreRefsNotLockedByCaller.TabIndex = 0
        Me.swfcbIgnoreRefsNotLockedByCaller.Text = "Ignorer les références qui sont extraite par un autre utilisateur"
        Me.swfcbIgnoreRefsNotLockedByCaller.UseVisualStyleBackColor = True
        '
        'swfcbIgnoreCorruptFile
        '
        Me.swfcbIgnoreCorruptFile.AutoSize = True
        Me.swfcbIgnoreCorruptFile.Location = New System.Drawing.Point(32, 102)
        Me.swfcbIgnoreCorruptFile.Name = "swfcbIgnoreCorruptFile"
        Me.swfcbIgnoreCorruptFile.Size = New System.Drawing.Size(496, 17)
        Me.swfcbIgnoreCorruptFile.TabIndex = 0
        Me.swfcbIgnoreCorruptFile.Text = "Ignorer les fichiers avec les formats de fichiers non reconnus par SOLIDWORKS PDM" & _
    " professionnel"
        Me.swfcbIgnoreCorruptFile.UseVisualStyleBackColor = True
        '
        'swcbFailOnRegenerationNeed
        '
        Me.swcbFailOnRegenerationNeed.AutoSize = True
        Me.swcbFailOnRegenerationNeed.Location = New System.Drawing.Point(32, 79)
        Me.swcbFailOnRegenerationNeed.Name = "swcbFailOnRegenerationNeed"
        Me.swcbFailOnRegenerationNeed.Size = New System.Drawing.Size(327, 17)
        Me.swcbFailOnRegenerationNeed.TabIndex = 0
        Me.swcbFailOnRegenerationNeed.Text = "Échec si le fichier doit être régénéré dans le programme de CAO"
        Me.swcbFailOnRegenerationNeed.UseVisualStyleBackColor = True
        '
        'ucCheckinOptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucCheckinOptions"
        Me.Size = New System.Drawing.Size(914, 325)
        Me.Panel1.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.upOptionsLock.ResumeLayout(False)
        Me.upOptionsLock.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfcbCheckInEx As System.Windows.Forms.CheckBox
    Friend WithEvents swftxtCheckInEx As System.Windows.Forms.TextBox
    Friend WithEvents swftxtCommentCheckin As System.Windows.Forms.TextBox
    Friend WithEvents Label399 As System.Windows.Forms.Label
    Friend WithEvents swfcvRemoveLocalCopy As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbKeepLocked As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbIgnoreRefsOutsideVault As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbIgnoreRefsNotLockedByCaller As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbIgnoreCorruptFile As System.Windows.Forms.CheckBox
    Friend WithEvents swcbFailOnRegenerationNeed As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swfCheckInAnalyseMultiAuto As System.Windows.Forms.CheckBox
    Friend WithEvents swfLabelCheckIn3 As System.Windows.Forms.Label
    Friend WithEvents swfLabelCheckIn2 As System.Windows.Forms.Label
    Friend WithEvents swfcbCheckInAnalyse As System.Windows.Forms.CheckBox
    Public WithEvents swfcvOverwriteLatestVersion As System.Windows.Forms.CheckBox
    Public WithEvents upOptionsLock As myPDMStandard2013.myPDMPanel.UserPanel
    Public WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel

End Class

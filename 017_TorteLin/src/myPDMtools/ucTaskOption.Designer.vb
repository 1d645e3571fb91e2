Namespace myPDMtools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTaskOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTaskOption))
        Me.swfpFlux = New System.Windows.Forms.Panel()
        Me.swfupWorkflow = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbGlobal = New System.Windows.Forms.RadioButton()
        Me.swfbFile = New System.Windows.Forms.RadioButton()
        Me.swfcbState = New System.Windows.Forms.CheckBox()
        Me.UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbxStatesEchec = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swfcbxWorkFlowsEchec = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.swftxtTransitionCommentEchec = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbxStatesSucces = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfcbxWorkFlowsSucces = New System.Windows.Forms.ComboBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.swftxtTransitionCommentSucces = New System.Windows.Forms.TextBox()
        Me.label9 = New System.Windows.Forms.Label()
        Me.label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.swfupPlanification = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfupFav = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbLoadData = New System.Windows.Forms.Button()
        Me.swfbSaveData = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.swfcbPlanification = New System.Windows.Forms.CheckBox()
        Me.swfupPlanif = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbDontClearList = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbShowList = New System.Windows.Forms.Button()
        Me.swflNameList = New System.Windows.Forms.Label()
        Me.swfbAddList = New System.Windows.Forms.Button()
        Me.swfbClearList = New System.Windows.Forms.Button()
        Me.swfbList = New System.Windows.Forms.ComboBox()
        Me.swbSettingList = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.swfcbTools = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.Title1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.swfpFlux.SuspendLayout()
        Me.swfupWorkflow.SuspendLayout()
        Me.UserPanel4.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.swfupPlanification.SuspendLayout()
        Me.swfupFav.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.swfupPlanif.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfpFlux
        '
        Me.swfpFlux.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpFlux.Controls.Add(Me.swfupWorkflow)
        Me.swfpFlux.Location = New System.Drawing.Point(1, 277)
        Me.swfpFlux.Name = "swfpFlux"
        Me.swfpFlux.Size = New System.Drawing.Size(603, 307)
        Me.swfpFlux.TabIndex = 79
        '
        'swfupWorkflow
        '
        Me.swfupWorkflow.AlwaysRefresh = True
        Me.swfupWorkflow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupWorkflow.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupWorkflow.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupWorkflow.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupWorkflow.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupWorkflow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupWorkflow.BorderWidht = 1
        Me.swfupWorkflow.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.swfupWorkflow.Controls.Add(Me.swfbGlobal)
        Me.swfupWorkflow.Controls.Add(Me.swfbFile)
        Me.swfupWorkflow.Controls.Add(Me.swfcbState)
        Me.swfupWorkflow.Controls.Add(Me.UserPanel4)
        Me.swfupWorkflow.Controls.Add(Me.UserPanel2)
        Me.swfupWorkflow.Controls.Add(Me.Label3)
        Me.swfupWorkflow.Expand = True
        Me.swfupWorkflow.ExpandHight = 275
        Me.swfupWorkflow.ForeColor = System.Drawing.Color.Black
        Me.swfupWorkflow.Location = New System.Drawing.Point(3, 4)
        Me.swfupWorkflow.Name = "swfupWorkflow"
        Me.swfupWorkflow.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Top
        Me.swfupWorkflow.ShowHighlight = False
        Me.swfupWorkflow.Size = New System.Drawing.Size(598, 290)
        Me.swfupWorkflow.StepLine = 15
        Me.swfupWorkflow.TabIndex = 78
        Me.swfupWorkflow.Title = ""
        Me.swfupWorkflow.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.swfupWorkflow.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfbGlobal
        '
        Me.swfbGlobal.AutoSize = True
        Me.swfbGlobal.Location = New System.Drawing.Point(23, 34)
        Me.swfbGlobal.Name = "swfbGlobal"
        Me.swfbGlobal.Size = New System.Drawing.Size(330, 17)
        Me.swfbGlobal.TabIndex = 131
        Me.swfbGlobal.TabStop = True
        Me.swfbGlobal.Text = "Global :Tansition executée sur le resultat de la tache uniquement"
        Me.swfbGlobal.UseVisualStyleBackColor = True
        '
        'swfbFile
        '
        Me.swfbFile.AutoSize = True
        Me.swfbFile.Location = New System.Drawing.Point(23, 57)
        Me.swfbFile.Name = "swfbFile"
        Me.swfbFile.Size = New System.Drawing.Size(413, 17)
        Me.swfbFile.TabIndex = 131
        Me.swfbFile.TabStop = True
        Me.swfbFile.Text = "Unitaire : Transition executée sur le resultat de chaque fichier inclus dans la t" &
    "ache "
        Me.swfbFile.UseVisualStyleBackColor = True
        '
        'swfcbState
        '
        Me.swfcbState.AutoSize = True
        Me.swfcbState.BackColor = System.Drawing.Color.Transparent
        Me.swfcbState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.swfcbState.Font = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swfcbState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfcbState.Location = New System.Drawing.Point(28, 3)
        Me.swfcbState.Name = "swfcbState"
        Me.swfcbState.Size = New System.Drawing.Size(321, 23)
        Me.swfcbState.TabIndex = 130
        Me.swfcbState.Text = "Changement d'état des documents"
        Me.swfcbState.UseVisualStyleBackColor = False
        '
        'UserPanel4
        '
        Me.UserPanel4.AlwaysRefresh = True
        Me.UserPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel4.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel4.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel4.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel4.BorderWidht = 1
        Me.UserPanel4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.UserPanel4.Controls.Add(Me.swfcbxStatesEchec)
        Me.UserPanel4.Controls.Add(Me.Label4)
        Me.UserPanel4.Controls.Add(Me.swfcbxWorkFlowsEchec)
        Me.UserPanel4.Controls.Add(Me.Label5)
        Me.UserPanel4.Controls.Add(Me.swftxtTransitionCommentEchec)
        Me.UserPanel4.Controls.Add(Me.Label6)
        Me.UserPanel4.Controls.Add(Me.Label11)
        Me.UserPanel4.Expand = True
        Me.UserPanel4.ExpandHight = 200
        Me.UserPanel4.ForeColor = System.Drawing.Color.Black
        Me.UserPanel4.Location = New System.Drawing.Point(305, 83)
        Me.UserPanel4.Name = "UserPanel4"
        Me.UserPanel4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.UserPanel4.ShowHighlight = False
        Me.UserPanel4.Size = New System.Drawing.Size(282, 181)
        Me.UserPanel4.StepLine = 15
        Me.UserPanel4.TabIndex = 80
        Me.UserPanel4.Text = "En cas d'echec"
        Me.UserPanel4.Title = "En cas d'echec"
        Me.UserPanel4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel4.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'swfcbxStatesEchec
        '
        Me.swfcbxStatesEchec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbxStatesEchec.FormattingEnabled = True
        Me.swfcbxStatesEchec.Location = New System.Drawing.Point(35, 90)
        Me.swfcbxStatesEchec.Name = "swfcbxStatesEchec"
        Me.swfcbxStatesEchec.Size = New System.Drawing.Size(238, 21)
        Me.swfcbxStatesEchec.TabIndex = 77
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 46
        '
        'swfcbxWorkFlowsEchec
        '
        Me.swfcbxWorkFlowsEchec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbxWorkFlowsEchec.FormattingEnabled = True
        Me.swfcbxWorkFlowsEchec.Location = New System.Drawing.Point(35, 48)
        Me.swfcbxWorkFlowsEchec.Name = "swfcbxWorkFlowsEchec"
        Me.swfcbxWorkFlowsEchec.Size = New System.Drawing.Size(238, 21)
        Me.swfcbxWorkFlowsEchec.TabIndex = 76
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Flux de travail"
        '
        'swftxtTransitionCommentEchec
        '
        Me.swftxtTransitionCommentEchec.Location = New System.Drawing.Point(35, 133)
        Me.swftxtTransitionCommentEchec.Multiline = True
        Me.swftxtTransitionCommentEchec.Name = "swftxtTransitionCommentEchec"
        Me.swftxtTransitionCommentEchec.Size = New System.Drawing.Size(238, 39)
        Me.swftxtTransitionCommentEchec.TabIndex = 75
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "Etat de destination"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 116)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 13)
        Me.Label11.TabIndex = 74
        Me.Label11.Text = "Commentaire de transition"
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.UserPanel2.Controls.Add(Me.swfcbxStatesSucces)
        Me.UserPanel2.Controls.Add(Me.Label1)
        Me.UserPanel2.Controls.Add(Me.swfcbxWorkFlowsSucces)
        Me.UserPanel2.Controls.Add(Me.label10)
        Me.UserPanel2.Controls.Add(Me.swftxtTransitionCommentSucces)
        Me.UserPanel2.Controls.Add(Me.label9)
        Me.UserPanel2.Controls.Add(Me.label8)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(8, 87)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(282, 177)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 79
        Me.UserPanel2.Text = "En cas de succès"
        Me.UserPanel2.Title = "En cas de succès"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'swfcbxStatesSucces
        '
        Me.swfcbxStatesSucces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbxStatesSucces.FormattingEnabled = True
        Me.swfcbxStatesSucces.Location = New System.Drawing.Point(35, 90)
        Me.swfcbxStatesSucces.Name = "swfcbxStatesSucces"
        Me.swfcbxStatesSucces.Size = New System.Drawing.Size(236, 21)
        Me.swfcbxStatesSucces.TabIndex = 77
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 46
        '
        'swfcbxWorkFlowsSucces
        '
        Me.swfcbxWorkFlowsSucces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbxWorkFlowsSucces.FormattingEnabled = True
        Me.swfcbxWorkFlowsSucces.Location = New System.Drawing.Point(35, 48)
        Me.swfcbxWorkFlowsSucces.Name = "swfcbxWorkFlowsSucces"
        Me.swfcbxWorkFlowsSucces.Size = New System.Drawing.Size(236, 21)
        Me.swfcbxWorkFlowsSucces.TabIndex = 76
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(32, 32)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(72, 13)
        Me.label10.TabIndex = 72
        Me.label10.Text = "Flux de travail"
        '
        'swftxtTransitionCommentSucces
        '
        Me.swftxtTransitionCommentSucces.Location = New System.Drawing.Point(35, 133)
        Me.swftxtTransitionCommentSucces.Multiline = True
        Me.swftxtTransitionCommentSucces.Name = "swftxtTransitionCommentSucces"
        Me.swftxtTransitionCommentSucces.Size = New System.Drawing.Size(236, 39)
        Me.swftxtTransitionCommentSucces.TabIndex = 75
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(32, 74)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(95, 13)
        Me.label9.TabIndex = 73
        Me.label9.Text = "Etat de destination"
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(32, 116)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(128, 13)
        Me.label8.TabIndex = 74
        Me.label8.Text = "Commentaire de transition"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 46
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'swfupPlanification
        '
        Me.swfupPlanification.AlwaysRefresh = True
        Me.swfupPlanification.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPlanification.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPlanification.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPlanification.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupPlanification.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupPlanification.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupPlanification.BorderWidht = 1
        Me.swfupPlanification.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.swfupPlanification.Controls.Add(Me.swfupFav)
        Me.swfupPlanification.Controls.Add(Me.Panel2)
        Me.swfupPlanification.Controls.Add(Me.swfcbTools)
        Me.swfupPlanification.Controls.Add(Me.Label2)
        Me.swfupPlanification.Controls.Add(Me.Label7)
        Me.swfupPlanification.Expand = True
        Me.swfupPlanification.ExpandHight = 200
        Me.swfupPlanification.ForeColor = System.Drawing.Color.Black
        Me.swfupPlanification.Location = New System.Drawing.Point(3, 66)
        Me.swfupPlanification.Name = "swfupPlanification"
        Me.swfupPlanification.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Top
        Me.swfupPlanification.ShowHighlight = False
        Me.swfupPlanification.Size = New System.Drawing.Size(598, 205)
        Me.swfupPlanification.StepLine = 15
        Me.swfupPlanification.TabIndex = 35
        Me.swfupPlanification.Text = "Choix de l'outils"
        Me.swfupPlanification.Title = "Choix de l'outils"
        Me.swfupPlanification.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfupPlanification.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfupFav
        '
        Me.swfupFav.AlwaysRefresh = True
        Me.swfupFav.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupFav.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupFav.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupFav.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupFav.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupFav.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupFav.BorderWidht = 1
        Me.swfupFav.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.swfupFav.Controls.Add(Me.swfbLoadData)
        Me.swfupFav.Controls.Add(Me.swfbSaveData)
        Me.swfupFav.Expand = True
        Me.swfupFav.ExpandHight = 200
        Me.swfupFav.ForeColor = System.Drawing.Color.Black
        Me.swfupFav.Location = New System.Drawing.Point(11, 64)
        Me.swfupFav.Name = "swfupFav"
        Me.swfupFav.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.swfupFav.ShowHighlight = False
        Me.swfupFav.Size = New System.Drawing.Size(584, 45)
        Me.swfupFav.StepLine = 15
        Me.swfupFav.TabIndex = 79
        Me.swfupFav.Text = "Favoris"
        Me.swfupFav.Title = "Favoris"
        Me.swfupFav.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.swfupFav.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'swfbLoadData
        '
        Me.swfbLoadData.Location = New System.Drawing.Point(146, 13)
        Me.swfbLoadData.Name = "swfbLoadData"
        Me.swfbLoadData.Size = New System.Drawing.Size(120, 26)
        Me.swfbLoadData.TabIndex = 82
        Me.swfbLoadData.Text = "Charger"
        Me.swfbLoadData.UseVisualStyleBackColor = True
        '
        'swfbSaveData
        '
        Me.swfbSaveData.Location = New System.Drawing.Point(341, 13)
        Me.swfbSaveData.Name = "swfbSaveData"
        Me.swfbSaveData.Size = New System.Drawing.Size(125, 26)
        Me.swfbSaveData.TabIndex = 83
        Me.swfbSaveData.Text = "Enregistrer"
        Me.swfbSaveData.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.swfcbPlanification)
        Me.Panel2.Controls.Add(Me.swfupPlanif)
        Me.Panel2.Location = New System.Drawing.Point(9, 115)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(586, 87)
        Me.Panel2.TabIndex = 61
        '
        'swfcbPlanification
        '
        Me.swfcbPlanification.AutoSize = True
        Me.swfcbPlanification.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbPlanification.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfcbPlanification.Location = New System.Drawing.Point(33, 5)
        Me.swfcbPlanification.Name = "swfcbPlanification"
        Me.swfcbPlanification.Size = New System.Drawing.Size(209, 22)
        Me.swfcbPlanification.TabIndex = 57
        Me.swfcbPlanification.Text = "Activer le mode planification"
        Me.swfcbPlanification.UseVisualStyleBackColor = True
        '
        'swfupPlanif
        '
        Me.swfupPlanif.AlwaysRefresh = True
        Me.swfupPlanif.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPlanif.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPlanif.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPlanif.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupPlanif.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupPlanif.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupPlanif.BorderWidht = 1
        Me.swfupPlanif.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.swfupPlanif.Controls.Add(Me.swfcbDontClearList)
        Me.swfupPlanif.Controls.Add(Me.TableLayoutPanel1)
        Me.swfupPlanif.Controls.Add(Me.Label15)
        Me.swfupPlanif.Expand = True
        Me.swfupPlanif.ExpandHight = 200
        Me.swfupPlanif.ForeColor = System.Drawing.Color.Black
        Me.swfupPlanif.Location = New System.Drawing.Point(2, 4)
        Me.swfupPlanif.Name = "swfupPlanif"
        Me.swfupPlanif.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.swfupPlanif.ShowHighlight = False
        Me.swfupPlanif.Size = New System.Drawing.Size(579, 78)
        Me.swfupPlanif.StepLine = 15
        Me.swfupPlanif.TabIndex = 60
        Me.swfupPlanif.Title = ""
        Me.swfupPlanif.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.swfupPlanif.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfcbDontClearList
        '
        Me.swfcbDontClearList.AutoSize = True
        Me.swfcbDontClearList.Location = New System.Drawing.Point(37, 58)
        Me.swfcbDontClearList.Name = "swfcbDontClearList"
        Me.swfcbDontClearList.Size = New System.Drawing.Size(301, 17)
        Me.swfcbDontClearList.TabIndex = 63
        Me.swfcbDontClearList.Text = "Ne pas vider la liste des fichiers à traiter aprés le traitement"
        Me.swfcbDontClearList.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbShowList, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swflNameList, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfbAddList, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfbClearList, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfbList, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swbSettingList, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(31, 23)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(546, 30)
        Me.TableLayoutPanel1.TabIndex = 62
        '
        'swfcbShowList
        '
        Me.swfcbShowList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfcbShowList.Image = CType(resources.GetObject("swfcbShowList.Image"), System.Drawing.Image)
        Me.swfcbShowList.Location = New System.Drawing.Point(510, 3)
        Me.swfcbShowList.Name = "swfcbShowList"
        Me.swfcbShowList.Size = New System.Drawing.Size(31, 24)
        Me.swfcbShowList.TabIndex = 63
        Me.swfcbShowList.UseVisualStyleBackColor = True
        '
        'swflNameList
        '
        Me.swflNameList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNameList.AutoSize = True
        Me.swflNameList.Location = New System.Drawing.Point(3, 8)
        Me.swflNameList.Name = "swflNameList"
        Me.swflNameList.Size = New System.Drawing.Size(164, 13)
        Me.swflNameList.TabIndex = 59
        Me.swflNameList.Text = "Nom de la Liste de fichier à traiter"
        '
        'swfbAddList
        '
        Me.swfbAddList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfbAddList.Image = CType(resources.GetObject("swfbAddList.Image"), System.Drawing.Image)
        Me.swfbAddList.Location = New System.Drawing.Point(429, 3)
        Me.swfbAddList.Name = "swfbAddList"
        Me.swfbAddList.Size = New System.Drawing.Size(31, 24)
        Me.swfbAddList.TabIndex = 60
        Me.swfbAddList.UseVisualStyleBackColor = True
        '
        'swfbClearList
        '
        Me.swfbClearList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbClearList.Image = CType(resources.GetObject("swfbClearList.Image"), System.Drawing.Image)
        Me.swfbClearList.Location = New System.Drawing.Point(390, 3)
        Me.swfbClearList.Name = "swfbClearList"
        Me.swfbClearList.Size = New System.Drawing.Size(31, 24)
        Me.swfbClearList.TabIndex = 61
        Me.swfbClearList.UseVisualStyleBackColor = True
        '
        'swfbList
        '
        Me.swfbList.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfbList.FormattingEnabled = True
        Me.swfbList.Location = New System.Drawing.Point(173, 4)
        Me.swfbList.Name = "swfbList"
        Me.swfbList.Size = New System.Drawing.Size(210, 21)
        Me.swfbList.TabIndex = 58
        '
        'swbSettingList
        '
        Me.swbSettingList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swbSettingList.Image = CType(resources.GetObject("swbSettingList.Image"), System.Drawing.Image)
        Me.swbSettingList.Location = New System.Drawing.Point(470, 3)
        Me.swbSettingList.Name = "swbSettingList"
        Me.swbSettingList.Size = New System.Drawing.Size(31, 24)
        Me.swbSettingList.TabIndex = 62
        Me.swbSettingList.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 184)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 13)
        Me.Label15.TabIndex = 46
        '
        'swfcbTools
        '
        Me.swfcbTools.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTools.FormattingEnabled = True
        Me.swfcbTools.Location = New System.Drawing.Point(227, 32)
        Me.swfcbTools.Name = "swfcbTools"
        Me.swfcbTools.Size = New System.Drawing.Size(206, 21)
        Me.swfcbTools.TabIndex = 48
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 13)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Selectionner l'outils à utiliser"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 46
        '
        'ElementHost1
        '
        Me.ElementHost1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(604, 65)
        Me.ElementHost1.TabIndex = 80
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Title1
        '
        'ucTaskOption
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swfpFlux)
        Me.Controls.Add(Me.swfupPlanification)
        Me.Name = "ucTaskOption"
        Me.Size = New System.Drawing.Size(604, 580)
        Me.swfpFlux.ResumeLayout(False)
        Me.swfupWorkflow.ResumeLayout(False)
        Me.swfupWorkflow.PerformLayout()
        Me.UserPanel4.ResumeLayout(False)
        Me.UserPanel4.PerformLayout()
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.swfupPlanification.ResumeLayout(False)
        Me.swfupPlanification.PerformLayout()
        Me.swfupFav.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.swfupPlanif.ResumeLayout(False)
        Me.swfupPlanif.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfupPlanification As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents swfcbTools As Windows.Forms.ComboBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents swfcbxStatesSucces As Windows.Forms.ComboBox
    Friend WithEvents swfcbxWorkFlowsSucces As Windows.Forms.ComboBox
    Private WithEvents swftxtTransitionCommentSucces As Windows.Forms.TextBox
    Private WithEvents label8 As Windows.Forms.Label
    Private WithEvents label9 As Windows.Forms.Label
    Private WithEvents label10 As Windows.Forms.Label
    Friend WithEvents swfupWorkflow As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbxStatesEchec As Windows.Forms.ComboBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents swfcbxWorkFlowsEchec As Windows.Forms.ComboBox
    Private WithEvents Label5 As Windows.Forms.Label
    Private WithEvents swftxtTransitionCommentEchec As Windows.Forms.TextBox
    Private WithEvents Label6 As Windows.Forms.Label
    Private WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents swfcbState As Windows.Forms.CheckBox
    Friend WithEvents swfcbPlanification As Windows.Forms.CheckBox
    Friend WithEvents swfbGlobal As Windows.Forms.RadioButton
    Friend WithEvents swfbFile As Windows.Forms.RadioButton
    Friend WithEvents swfupPlanif As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflNameList As Windows.Forms.Label
    Friend WithEvents swfbList As Windows.Forms.ComboBox
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents swfpFlux As Windows.Forms.Panel
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents swfbAddList As Windows.Forms.Button
    Friend WithEvents swfbClearList As Windows.Forms.Button
    Friend WithEvents swfupFav As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbLoadData As Windows.Forms.Button
    Friend WithEvents swfbSaveData As Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As Windows.Forms.SaveFileDialog
    Friend WithEvents ElementHost1 As Windows.Forms.Integration.ElementHost
    Friend Title1 As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swfcbDontClearList As CheckBox
    Friend WithEvents swfcbShowList As Button
    Friend WithEvents swbSettingList As Button
End Class
End Namespace

' Loads option values from an XML settings store into the form's controls, lets the user edit
' them, and writes them back only when Apply is clicked. Load and Apply use the same section and
' key pairs, each key named after its control, so a new control must be added to both. Check-in
' options are kept as one serialized string under the Options section; when it is empty, the older
' separate keys are converted first. CheckedChanged handlers keep enabled states and layout in
' step with the radio buttons.
Imports myPDMStandard2013.ucCheckinOptions

Public Class frmOptions
    Dim myPDMstandard As myPDMStandard2013.Standard

    Dim intLangue As Integer

    Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Load, Apply and FormClosing all call through myPDMstandard, and intLangue is handed to the
    ''' check-in options control, so this constructor is the one that sets both fields.
    ''' </summary>
    Sub New(ByVal _myPDMstandard As myPDMStandard2013.Standard, ByVal _intLangue As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        myPDMstandard = _myPDMstandard
        intLangue = _intLangue
    End Sub

    Private Sub frmOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myPDMstandard.myCAD_WriteInLog("Close settings")
    End Sub

    Private Sub frmOptions_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try


            myPDMstandard.myCAD_WriteInLog("Open settings")
            ' Translation runs before the saved values are read, so any text it sets is then
            ' replaced by stored text values.
            myPDMstandard.mcmyCAD.TraductionsForm(Me, Me)
            TraductionsOther()

            ' Each read passes the control's current designer value as the default, so a missing
            ' key leaves the control as it is. CBool turns back the "True"/"False" strings that
            ' Apply writes. Setting Checked raises the CheckedChanged handlers below, so enabled
            ' states and layout follow the loaded values.
            swfrbFirstConfiguration.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFirstConfiguration.Checked", swfrbFirstConfiguration.Checked.ToString()))
            swfrbConfiguration.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbConfiguration.Checked", swfrbConfiguration.Checked.ToString()))
            swfrbAllConfigurations.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbAllConfigurations.Checked", swfrbAllConfigurations.Checked.ToString()))
            swftbConfiguration.Text = myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbConfiguration.Text", swftbConfiguration.Text)


            swfrbFromFirstConfiguration.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromFirstConfiguration.Checked", swfrbFromFirstConfiguration.Checked.ToString()))
            swfrbFromConfiguration.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromConfiguration.Checked", swfrbFromConfiguration.Checked.ToString()))
            swftbFromConfiguration.Text = myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbFromConfiguration.Text", swftbFromConfiguration.Text)
            swfrbFromAllConfigurations.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromAllConfigurations.Checked", swfrbFromAllConfigurations.Checked.ToString()))


            swfrbAPI.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbAPI.Checked", swfrbAPI.Checked.ToString()))
            swfrbSQL.Checked = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbSQL.Checked", swfrbSQL.Checked.ToString()))

            swftbUserSQL.Text = myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbUserSQL.Text", swftbUserSQL.Text)
            ' Apply stores this value through Protect, so it is read back through Unprotect. If
            ' the key is missing, the textbox's own text is what reaches Unprotect.
            swftbPasswordSQL.Text = myPDMStandard2013.Talsaro.ePDMCore.Library.UserProtection.Unprotect(myPDMstandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbPasswordSQL.Text", swftbPasswordSQL.Text))

            Dim SQL As String = myPDMstandard.mcmyCAD.GetXMLSetting("Options", "SerializeOptionsCheckIn", "")
            ' Si chaine serialize vide
            If SQL = String.Empty Then
                ' Recuperation des anciennes options de CheckIn
                Dim sett As SettingCheckIn = GetOldOptionsCheckIn()
                ' With no serialized string yet, the old separate keys are passed along with SQL
                ' before LoadData reads SQL. Nothing is written to the store here; that happens on
                ' Apply.
                SaveConfigurationToConfigString(SQL, sett)
                UcCheckinOptions1.LoadData(intLangue, SQL)
            Else
                UcCheckinOptions1.LoadData(intLangue, SQL)
            End If
            ' The user control is made 20 px narrower than its group box so it fits inside the
            ' border.
            UcCheckinOptions1.Width = GroupBox5.Width - 20
            ' Raising the tab control by 21 px and making it 24 px taller hides its tab strip.
            ' Pages are then chosen only through the tree view's AfterSelect handler.
            swftcSettings.Top = -21
            swftcSettings.Height += 24


        Catch ex As Exception
            ' On error, the form stays open and the log display is turned on through the main
            ' form's title.
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            swffMain.swftTitle.mcShowLog = True
        End Try
    End Sub
    ''' <summary>
    ''' Builds check-in settings from the keys used before serialization, with defaults
    ''' "PDMProperties" and False. It logs and returns Nothing if reading or conversion fails.
    ''' </summary>
    Private Function GetOldOptionsCheckIn() As SettingCheckIn
        Dim ret As New SettingCheckIn
        Try
            ret.CommentCheckIn = myPDMstandard.mcmyCAD.GetXMLSetting("Options", "swftbComment.Text", "PDMProperties")
            ret.OverwriteLatestVersion = CBool(myPDMstandard.mcmyCAD.GetXMLSetting("Options", "swfcbReplaceVersion.Checked", False.ToString()))
            Return ret

        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("GetOldOptionsCheckIn")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Every value is saved under the same key that Load reads it from.
    ''' </summary>
    Private Sub swfbApply_Click(sender As Object, e As System.EventArgs) Handles swfbApply.Click
        Try
            myPDMstandard.myCAD_WriteInLog("Save settings")

            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbFirstConfiguration.Checked", swfrbFirstConfiguration.Checked.ToString)
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbConfiguration.Checked", swfrbConfiguration.Checked.ToString)
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbAllConfigurations.Checked", swfrbAllConfigurations.Checked.ToString)
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swftbConfiguration.Text", swftbConfiguration.Text)

            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbFromFirstConfiguration.Checked", swfrbFromFirstConfiguration.Checked.ToString)
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbFromConfiguration.Checked", swfrbFromConfiguration.Checked.ToString)
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swftbFromConfiguration.Text", swftbFromConfiguration.Text)
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbFromAllConfigurations.Checked", swfrbFromAllConfigurations.Checked.ToString)

            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbAPI.Checked", swfrbAPI.Checked.ToString)
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swfrbSQL.Checked", swfrbSQL.Checked.ToString)

            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swftbUserSQL.Text", swftbUserSQL.Text)
            ' The password is kept protected for this Windows user: only this user's runs read it back.
            myPDMstandard.mcmyCAD.SaveXMLSetting("frmOptions", "swftbPasswordSQL.Text", myPDMStandard2013.Talsaro.ePDMCore.Library.UserProtection.Protect(swftbPasswordSQL.Text))

            ' An empty result from the check-in control stops here, before the check-in string is
            ' saved and before DialogResult is set. The form stays open, but the values above are
            ' already stored.
            If UcCheckinOptions1.StoreData() = String.Empty Then
                Exit Sub
            End If
            myPDMstandard.mcmyCAD.SaveXMLSetting("Options", "SerializeOptionsCheckIn", UcCheckinOptions1.StoreData())

            ' OK tells the caller that the settings were saved.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            swffMain.swftTitle.mcShowLog = True
        End Try
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The configuration name can only be edited while its radio button is selected.
    ''' </summary>
    Private Sub swfrbConfiguration_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbConfiguration.CheckedChanged
        swftbConfiguration.Enabled = swfrbConfiguration.Checked
    End Sub

    Private Sub swfrbFromConfiguration_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbFromConfiguration.CheckedChanged
        swftbFromConfiguration.Enabled = swfrbFromConfiguration.Checked
    End Sub

    Private Sub TraductionsOther()
        ' Tree node texts are not covered by the form translation, so each of the two nodes is
        ' translated by its own key.
        swftvSettings.Nodes.Item(0).Text = myPDMstandard.mcmyCAD.Traduction2("frmOptions.swftvSettings.0.Text")
        swftvSettings.Nodes.Item(1).Text = myPDMstandard.mcmyCAD.Traduction2("frmOptions.swftvSettings.1.Text")
    End Sub

    Private Sub swftvSettings_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles swftvSettings.AfterSelect
        ' Node index maps directly to tab index; any other index leaves the current tab unchanged.
        Select Case e.Node.Index
            Case 0
                swftcSettings.SelectTab(0)
            Case 1
                swftcSettings.SelectTab(1)

        End Select
    End Sub

    ''' <summary>
    ''' API mode shows the check-in control and disables the SQL credentials. SQL mode hides the
    ''' control and moves the SQL radio and its table layout up by 248 px, for example from 308 to
    ''' 60. It also shrinks the group box from 420 to 183 so that no gap is left.
    ''' </summary>
    Private Sub swfrbAPI_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAPI.CheckedChanged
        If swfrbAPI.Checked Then
            swftbUserSQL.Enabled = False
            swftbPasswordSQL.Enabled = False
            UcCheckinOptions1.Visible = True
            swfrbSQL.Location = New Point(12, 308)
            TableLayoutPanel2.Location = New Point(66, 342)
            GroupBox5.Height = 420
        Else
            swftbUserSQL.Enabled = True
            swftbPasswordSQL.Enabled = True
            UcCheckinOptions1.Visible = False
            swfrbSQL.Location = New Point(12, 60)
            TableLayoutPanel2.Location = New Point(66, 94)
            GroupBox5.Height = 183
        End If
    End Sub

    ''' <summary>
    ''' Reading from all configurations forces writing to all configurations and locks the other
    ''' target choices. Unchecking re-enables them, but the textbox comes back only if
    ''' swfrbConfiguration is checked, the same rule used in its own handler.
    ''' </summary>
    Private Sub swfrbFromAllConfigurations_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbFromAllConfigurations.CheckedChanged
        If swfrbFromAllConfigurations.Checked Then
            swfrbAllConfigurations.Checked = True
            swfrbFirstConfiguration.Enabled = False
            swfrbConfiguration.Enabled = False
            swftbConfiguration.Enabled = False
            label1.Enabled = False

        Else
            swfrbFirstConfiguration.Enabled = True
            swfrbConfiguration.Enabled = True
            swftbConfiguration.Enabled = swfrbConfiguration.Checked
            label1.Enabled = True
        End If
    End Sub
End Class

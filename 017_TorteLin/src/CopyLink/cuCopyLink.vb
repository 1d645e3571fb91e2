' Builds the settings panel for the CopyLink feature and keeps it in step with a saved
' configuration object. loadData copies the stored flags into the checkboxes, fills sample link
' labels with the vault name and hands the same configuration to an embedded advanced-links
' control. storeData writes the checkbox states back into that configuration. ShowPreview lays out
' the sample links for the checked options and is rerun whenever one of the six option checkboxes
' changes. loadData must run first, because the fields it sets are used later by the help button
' and the embedded control.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013
Imports myPDMStandard2013.StandardShared
Namespace CopyLink

    Partial Friend Class cuCopyLink

#Region "Variables"
        ''' <summary>
        ''' Assigned by loadData and read only there, to put the vault name into the sample links.
        ''' </summary>
        Private edmVault As IEdmVault5
        ''' <summary>
        ''' Assigned by loadData before LoadAdvancedLinksUc runs, because that method passes this
        ''' field on to the embedded control; swapping the two lines would pass Nothing.
        ''' </summary>
        Private _myPDMStandard As myPDMStandard2013.Standard
#End Region
        ''' <summary>
        ''' Sets up the child control first and outside the Try, so a failure there reaches the
        ''' caller instead of the log. Failures after that are logged and swallowed, which can leave
        ''' some checkboxes unfilled.
        ''' </summary>
        Public Sub loadData(_edmVault As EdmVault5, _
                            r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), _
                     myPDMStandard As myPDMStandard2013.Standard)
            edmVault = _edmVault
            _myPDMStandard = myPDMStandard
            LoadAdvancedLinksUc(_edmVault, r_rtcmTaskConfigMng)
            Try
                CopyLink_swfcbActivate.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_Activate
                ' Setting Checked raises CheckedChanged only when the value actually changes, so
                ' this direct call makes sure the expanded or collapsed layout is applied even
                ' when the saved value matches the current one.
                CopyLink_swfcbActivate_CheckedChanged(Nothing, Nothing)
                ' Only Nothing falls back to the default menu path; an empty saved string is kept
                ' as an empty box.
                If r_rtcmTaskConfigMng.Configuration.CopyLink_ActivateName Is Nothing Then
                    swftxtNameMenuCopyLink.Text = "myPDMtools\CopyLink"
                Else
                    swftxtNameMenuCopyLink.Text = r_rtcmTaskConfigMng.Configuration.CopyLink_ActivateName
                End If
                ' Each assignment that changes a box fires the shared handler and reruns
                ' ShowPreview; the call after the links are filled covers the case where no box
                ' changed.
                CopyLink_swfcbName.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_blName
                CopyLink_swfcbAffichage.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_blDisplay
                CopyLink_swfcbGet.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_blGet
                CopyLink_swfcbProperties.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_blProperties
                CopyLink_swfcbHistory.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_blHistory
                CopyLink_swfcbFolder.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_blFolder
                ' The mail flag is loaded and stored but has no label or preview in ShowPreview.
                CopyLink_swfcbMail.Checked = r_rtcmTaskConfigMng.Configuration.CopyLink_blMail

                ' The sample links use fixed example ids, so only the vault name differs between
                ' vaults.
                swflName.Text = "conisio://" & edmVault.Name & "/open?projectid=78&documentid=69&objecttype=1"
                swflDisplay.Text = "conisio://" & edmVault.Name & "/view?projectid=78&documentid=69&objecttype=1&version=3"
                swflGet.Text = "conisio://" & edmVault.Name & "/get?projectid=78&documentid=69&objecttype=1&version=3"
                swflGet.Text = "conisio://" & edmVault.Name & "/get?projectid=78&documentid=69&objecttype=1&version=3"
                swflProperties.Text = "conisio://" & edmVault.Name & "/properties?projectid=78&documentid=69&objecttype=1"
                swflHistory.Text = "conisio://" & edmVault.Name & "/History?projectid=78&documentid=69&objecttype=1"
                swflFolder.Text = "conisio://" & edmVault.Name & "/explore?projectid=78&documentid=69&objecttype=1"
                ShowPreview()
                ' The help button is shown only when the standard reports internet mode.
                If Not _myPDMStandard.mcmyCAD.IsInternet Then
                    swfpbOptions.Visible = False
                Else
                    swfpbOptions.Visible = True
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("CopyLink: erreur dans la fonction 'loadData'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub
        ''' <summary>
        ''' The vault, configuration and standard properties are all set before LoadPresenter, so
        ''' the presenter sees the values for this load.
        ''' </summary>
        Private Sub LoadAdvancedLinksUc(_edmVault As EdmVault5, r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData))
            AdvancedLinksUserControl1.Vault = _edmVault
            AdvancedLinksUserControl1.Configuration = r_rtcmTaskConfigMng.Configuration
            AdvancedLinksUserControl1.Standard = _myPDMStandard
            AdvancedLinksUserControl1.LoadPresenter()
        End Sub
        ''' <summary>
        ''' Copies each control back into the shared Configuration. The menu name is saved even
        ''' while its box is disabled. Returns False after logging on any exception, and fields
        ''' assigned before the failure stay written.
        ''' </summary>
        Public Function storeData(ByRef r_rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), myPDMStandard As myPDMStandard2013.Standard) As Boolean
            Try
                r_rtcmTaskConfigMng.Configuration.CopyLink_Activate = CopyLink_swfcbActivate.Checked
                r_rtcmTaskConfigMng.Configuration.CopyLink_ActivateName = swftxtNameMenuCopyLink.Text
                r_rtcmTaskConfigMng.Configuration.CopyLink_blName = CopyLink_swfcbName.Checked
                r_rtcmTaskConfigMng.Configuration.CopyLink_blDisplay = CopyLink_swfcbAffichage.Checked
                r_rtcmTaskConfigMng.Configuration.CopyLink_blGet = CopyLink_swfcbGet.Checked
                r_rtcmTaskConfigMng.Configuration.CopyLink_blProperties = CopyLink_swfcbProperties.Checked
                r_rtcmTaskConfigMng.Configuration.CopyLink_blHistory = CopyLink_swfcbHistory.Checked
                r_rtcmTaskConfigMng.Configuration.CopyLink_blFolder = CopyLink_swfcbFolder.Checked
                r_rtcmTaskConfigMng.Configuration.CopyLink_blMail = CopyLink_swfcbMail.Checked

                Return True
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("CopyLink: erreur dans la fonction 'StoreData'", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Places the checked captions left to right, starting at X 173 and moving on by each
        ''' caption's measured width plus 45. It stacks the matching sample links downward, starting
        ''' at Y 134 and moving down by 24. Unchecked pairs are hidden and take no space. Example:
        ''' with Name and Get checked and an Open caption 60 wide, Open sits at X 173 and Get at
        ''' 278, swflName at Y 134 and swflGet at Y 158.
        ''' </summary>
        Private Sub ShowPreview()
            Dim stepLine As Integer = 45
            Dim stepColumn As Integer = 24
            Dim Pos As Integer
            Dim line As Integer
            Pos = 173
            line = 134

#Region "Variables"
            Dim font As New Font("Arial", 16)
            ' The Graphics object comes from this control so text is measured for its device; it
            ' is disposed at the end of the method.
            Dim g As Graphics = Me.CreateGraphics()
            Dim sizef As New SizeF()
#End Region

            If CopyLink_swfcbName.Checked = True Then
                CopyLink_swfllOpen.Location = New Point(Pos, CopyLink_swfllOpen.Location.Y)
                sizef = g.MeasureString(CopyLink_swfllOpen.Text, CopyLink_swfllOpen.Font)
                ' The width is a Single, so the sum is rounded to the nearest whole number when it
                ' is stored back into the Integer Pos.
                Pos = Pos + (sizef.Width + stepLine)
                CopyLink_swfllOpen.Visible = True
                swflName.Visible = True
                ' Only the Y coordinate of a sample link changes; its X stays where the designer
                ' put it.
                swflName.Location = New Point(swflName.Location.X, line)
                line = line + stepColumn
            Else
                CopyLink_swfllOpen.Visible = False
                swflName.Visible = False
            End If
            If CopyLink_swfcbAffichage.Checked = True Then
                CopyLink_swfllDisplay.Location = New Point(Pos, CopyLink_swfllDisplay.Location.Y)
                sizef = g.MeasureString(CopyLink_swfllDisplay.Text, CopyLink_swfllDisplay.Font)
                Pos = Pos + (sizef.Width + stepLine)
                CopyLink_swfllDisplay.Visible = True
                swflDisplay.Visible = True
                swflDisplay.Location = New Point(swflDisplay.Location.X, line)
                line = line + stepColumn
            Else
                CopyLink_swfllDisplay.Visible = False
                swflDisplay.Visible = False
            End If
            If CopyLink_swfcbGet.Checked = True Then
                CopyLink_swfllGet.Location = New Point(Pos, CopyLink_swfllGet.Location.Y)
                sizef = g.MeasureString(CopyLink_swfllGet.Text, CopyLink_swfllGet.Font)
                Pos = Pos + (sizef.Width + stepLine)
                CopyLink_swfllGet.Visible = True
                swflGet.Visible = True
                swflGet.Location = New Point(swflGet.Location.X, line)
                line = line + stepColumn
            Else
                CopyLink_swfllGet.Visible = False
                swflGet.Visible = False
            End If
            If CopyLink_swfcbProperties.Checked = True Then
                CopyLink_swfllProperties.Location = New Point(Pos, CopyLink_swfllProperties.Location.Y)
                sizef = g.MeasureString(CopyLink_swfllProperties.Text, CopyLink_swfllProperties.Font)
                Pos = Pos + (sizef.Width + stepLine)
                CopyLink_swfllProperties.Visible = True
                swflProperties.Visible = True
                swflProperties.Location = New Point(swflProperties.Location.X, line)
                line = line + stepColumn
            Else
                CopyLink_swfllProperties.Visible = False
                swflProperties.Visible = False
            End If
            If CopyLink_swfcbHistory.Checked = True Then
                CopyLink_swfllHistory.Location = New Point(Pos, CopyLink_swfllHistory.Location.Y)
                sizef = g.MeasureString(CopyLink_swfllHistory.Text, CopyLink_swfllHistory.Font)
                Pos = Pos + (sizef.Width + stepLine)
                CopyLink_swfllHistory.Visible = True
                swflHistory.Visible = True
                swflHistory.Location = New Point(swflHistory.Location.X, line)
                line = line + stepColumn
            Else
                CopyLink_swfllHistory.Visible = False
                swflHistory.Visible = False
            End If
            If CopyLink_swfcbFolder.Checked = True Then
                CopyLink_swfllExplore.Location = New Point(Pos, CopyLink_swfllExplore.Location.Y)
                sizef = g.MeasureString(CopyLink_swfllExplore.Text, CopyLink_swfllExplore.Font)
                Pos = Pos + (sizef.Width + stepLine)
                CopyLink_swfllExplore.Visible = True
                swflFolder.Visible = True
                swflFolder.Location = New Point(swflFolder.Location.X, line)
                line = line + stepColumn
            Else
                CopyLink_swfllExplore.Visible = False
                swflFolder.Visible = False
            End If
            ' Released here because it is not in a Using block; if an exception happens earlier,
            ' the dispose is skipped.
            g.Dispose()
            font.Dispose()
        End Sub

        ''' <summary>
        ''' One handler serves the six option checkboxes so that any toggle rebuilds the whole
        ''' preview. The mail and activate boxes are not wired to it.
        ''' </summary>
        Private Sub CopyLink_swfcbName_CheckedChanged(sender As Object, e As EventArgs) Handles CopyLink_swfcbFolder.CheckedChanged, CopyLink_swfcbHistory.CheckedChanged, _
             CopyLink_swfcbProperties.CheckedChanged, CopyLink_swfcbGet.CheckedChanged, CopyLink_swfcbAffichage.CheckedChanged, CopyLink_swfcbName.CheckedChanged
            ShowPreview()
        End Sub

        Private Sub swfpbOptions_Click(sender As Object, e As EventArgs) Handles swfpbOptions.Click
            ' The button's Tag is passed as the help topic through late binding on sender.
            _myPDMStandard.mcmyCAD.ShowHelp(sender.tag, "", Nothing)
        End Sub

        Private Sub swftxtNameMenuCopyLink_TextChanged(sender As Object, e As EventArgs) Handles swftxtNameMenuCopyLink.TextChanged
        End Sub

        Private Sub CopyLink_UserPanel3_Paint(sender As Object, e As PaintEventArgs) Handles CopyLink_UserPanel3.Paint
        End Sub

        ''' <summary>
        ''' Enables the menu name box and the options panel only while the feature is active. It
        ''' switches the top panel between an expanded height of 339 and a collapsed height of 60.
        ''' It then places the advanced-links control just below and gives it the rest of this
        ''' control's height: Height minus 350 when expanded, Height minus 72 when collapsed.
        ''' </summary>
        Private Sub CopyLink_swfcbActivate_CheckedChanged(sender As Object, e As EventArgs) Handles CopyLink_swfcbActivate.CheckedChanged
            swftxtNameMenuCopyLink.Enabled = CopyLink_swfcbActivate.Checked
            CopyLink_UserPanel2.Enabled = CopyLink_swfcbActivate.Checked
            If CopyLink_swfcbActivate.Checked = True Then
                CopyLink_UserPanel1.Height = 339
                TableLayoutPanel2.Height = 344
                AdvancedLinksUserControl1.Location = New Point(0, 348)
                AdvancedLinksUserControl1.Height = Me.Height - 350
            Else
                CopyLink_UserPanel1.Height = 60
                TableLayoutPanel2.Height = 65
                AdvancedLinksUserControl1.Location = New Point(0, 70)
                AdvancedLinksUserControl1.Height = Me.Height - 72
            End If
        End Sub

    End Class
End Namespace

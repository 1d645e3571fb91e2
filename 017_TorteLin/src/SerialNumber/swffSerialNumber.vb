' Collects the settings of one serial-number definition in a dialog and checks them before closing
' with OK. The three-argument constructor supplies the declared names, the standard object and the
' vault, which Load and OK_Button_Click both depend on. Load lists every vault variable in three
' combo boxes and turns on all source categories of UcConcatFileName1. The CheckedChanged handlers
' and Shown keep dependent controls enabled only when their check box or radio button is set.
' Whether the composed value holds a counter decides the state of the save box, and
' OK_Button_Click checks its inputs in a fixed order, stopping at the first failure.
Namespace SerialNumber
Class swffSerialNumber

    ''' <summary>
    ''' Used here only for translated message text through Traduction2 and for writing to the log in
    ''' Load.
    ''' </summary>
    Dim myPDMStandard As myPDMStandard2013.Standard 'Classe pour acces à la config 
    ''' <summary>
    ''' May be Nothing, in which case OK skips the duplicate-name check.
    ''' </summary>
    Private lsNameSerial As List(Of String) 'Liste des noms déclaré
    ''' <summary>
    ''' Cast to the variable-manager interfaces in Load and OK to list and look up vault variables.
    ''' </summary>
    Dim edmVault As EPDM.Interop.epdm.EdmVault5
    Dim blSaveCounter As Boolean

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' On each failed check the dialog shows a warning, focuses the control at fault and stays
        ' open, so only the first problem is reported.
        If swftbName.Text = "" Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg005", "", "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            swftbName.Focus()
            Exit Sub
        End If
        ' Duplicates are found case-insensitively, so "Serie" is rejected if "SERIE" is already
        ' declared.
        If lsNameSerial IsNot Nothing AndAlso Serial_Name_Test(swftbName.Text, lsNameSerial) = True Then
            MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg006", "", "", "", "", "", ""), swftbName.Text), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            swftbName.Focus()
            Exit Sub
        End If
        If UcConcatFileName1.TextValueWithIDCounter = "" Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg005-1", "", "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            UcConcatFileName1.Focus()
            Exit Sub
        End If
        ' Clearing the text when saving is off means the dialog never returns a stale
        ' save-variable name.
        If swfcbSave.Checked = False Then swfcbVarSave.Text = ""
        ' The vault object is queried as IEdmVariableMgr7 so that variables can be looked up by
        ' name.
        Dim EdmVariableMgr As EPDM.Interop.epdm.IEdmVariableMgr7 = edmVault
        Dim EdmVariable As EPDM.Interop.epdm.IEdmVariable5 = EdmVariableMgr.GetVariable(swfcbVarSave.Text)
        Dim edmVariableSerial As EPDM.Interop.epdm.IEdmVariable5 = EdmVariableMgr.GetVariable(swfcbSerialVar.Text)

        ' The serial variable is always required and must be a text variable.
        If edmVariableSerial Is Nothing Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg005-2", "", "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            swfcbSerialVar.Focus()
            Exit Sub
        End If
        If edmVariableSerial.VariableType <> EPDM.Interop.epdm.EdmVariableType.EdmType_Text Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg005-4", edmVariableSerial.Name, "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            swfcbSerialVar.Focus()
            Exit Sub
        End If

        ' A save variable is required only when the composed value contains a counter. If one is
        ' found without a counter, it must still be text, as the next check enforces.
        If UcConcatFileName1.IsCounterInText = True AndAlso EdmVariable Is Nothing Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg005-3", "", "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            swfcbVarSave.Focus()
            Exit Sub
        End If
        If EdmVariable IsNot Nothing AndAlso EdmVariable.VariableType <> EPDM.Interop.epdm.EdmVariableType.EdmType_Text Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg005-4", EdmVariable.Name, "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            swfcbVarSave.Focus()
            Exit Sub
        End If

        ' Reached only after every check above has passed.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Linear scan comparing lowercase forms that returns True on the first match. An empty list
    ''' gives False.
    ''' </summary>
    Private Function Serial_Name_Test(ByVal sName As String, ByVal lsName As List(Of String)) As Boolean

        For Each sNametest As String In lsName
            If sNametest.ToLower = sName.ToLower Then Return True
        Next

        Return False
    End Function
    ''' <summary>
    ''' Designer constructor. It leaves the vault, the standard and the name list unset.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub


    Sub New(ByVal _lsNameSerial As List(Of String), ByVal _myEpdmStandard As myPDMStandard2013.Standard, ByVal _edmVault As EPDM.Interop.epdm.EdmVault5)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        lsNameSerial = _lsNameSerial
        myPDMStandard = _myEpdmStandard
        edmVault = _edmVault
    End Sub

    Private Sub swffSerialNumber_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim CurrVar As EPDM.Interop.epdm.IEdmVariable5
            Dim CurrVarPos As EPDM.Interop.epdm.IEdmPos5 = Nothing
            Dim EdmVariableMgr As EPDM.Interop.epdm.IEdmVariableMgr5 = edmVault

            ' The position cursor is advanced by GetNextVariable until IsNull, visiting each vault
            ' variable once.
            CurrVarPos = EdmVariableMgr.GetFirstVariablePosition()
            While Not CurrVarPos.IsNull
                CurrVar = EdmVariableMgr.GetNextVariable(CurrVarPos)
                ' The same name goes into all three combo boxes, so each offers every vault
                ' variable.
                swfcbVarSave.Items.Add(CurrVar.Name)
                swfcbSerialVar.Items.Add(CurrVar.Name)
                swfcbVarFilterName.Items.Add(CurrVar.Name)
            End While

            ' Every source category of the composition control is made available.
            UcConcatFileName1.mcShowFirstSonVar = True
            UcConcatFileName1.mcShowFixValue = True
            UcConcatFileName1.mcShowListCounter = True
            UcConcatFileName1.mcShowPDMVar = True
            UcConcatFileName1.mcShowPDMVarFolder = True
            UcConcatFileName1.mcShowSysVar = True
            swftbName.Focus()

        Catch ex As Exception

            ' A failure is logged and swallowed, so the form still opens, possibly with partly
            ' filled lists.
            myPDMStandard.mcmyCAD.myCAD_WriteInLog("Error in swffSerialNumber_Load", False, Nothing)
            myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Checked is forced back to match counter presence, so the user cannot make it disagree.
    ''' Setting it here re-raises this handler only when the value changes, and that second call
    ''' then sets the same value, so the recursion stops.
    ''' </summary>
    Private Sub swfcbSave_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbSave.CheckedChanged
        If UcConcatFileName1.IsCounterInText = True Then
            swfcbSave.Checked = True
        Else
            swfcbSave.Checked = False
        End If

        swfcbVarSave.Enabled = swfcbSave.Checked
    End Sub

    ''' <summary>
    ''' The save box follows whether the value holds a counter. Setting Checked raises
    ''' swfcbSave_CheckedChanged whenever the value actually changes.
    ''' </summary>
    Private Sub UcConcatFileName1_ucConcatFileName_textChanged(sender As Object, e As EventArgs) Handles UcConcatFileName1.ucConcatFileName_textChanged
        If UcConcatFileName1.IsCounterInText = True Then
            swfcbSave.Enabled = True
            ' Also set by swfcbSave_CheckedChanged when Checked actually changes. Setting it here
            ' as well covers the case where Checked was already True.
            swfcbVarSave.Enabled = True
            swfcbSave.Checked = True

        Else
            swfcbSave.Enabled = False
            swfcbSave.Checked = False
            swfcbVarSave.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Each of these check boxes simply gates its own text box.
    ''' </summary>
    Private Sub swfcbAddMenuRenameFiles_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddMenuRenameFiles.CheckedChanged
        If swfcbAddMenuRenameFiles.Checked Then
            swftbMenuRenameFiles.Enabled = True
        Else
            swftbMenuRenameFiles.Enabled = False
        End If
    End Sub

    Private Sub swfcbAddMenuRenameChilds_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddMenuRenameChilds.CheckedChanged
        If swfcbAddMenuRenameChilds.Checked Then
            swftbMenuRenameChilds.Enabled = True
        Else
            swftbMenuRenameChilds.Enabled = False
        End If
    End Sub

    Private Sub swfcbUpdateVar_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbUpdateVar.CheckedChanged
        If swfcbUpdateVar.Checked Then
            swfcbSerialVar.Enabled = True
        Else
            swfcbSerialVar.Enabled = False
        End If
    End Sub

    Private Sub swfrbConfigName_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbConfigName.CheckedChanged
        swftbConfig.Enabled = swfrbConfigName.Checked
    End Sub

    ''' <summary>
    ''' The CheckedChanged handlers run only on change, so the initial enabled states are synced
    ''' here from the starting Checked values.
    ''' </summary>
    Private Sub swffSerialNumber_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        swftbConfig.Enabled = swfrbConfigName.Checked
        swftxtExtention.Enabled = swfcbExtention.Checked
        Panel2.Enabled = swfcbVarFilter.Checked
        swfcbTakeNumberAllConfig.Enabled = swfrbAllConfig.Checked

        ' Runs after the swftbName.Focus call in Load, so the selection ends on Panel1.
        Panel1.Select()


    End Sub
    Private Sub swfcbExtention_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbExtention.CheckedChanged
        swftxtExtention.Enabled = swfcbExtention.Checked
    End Sub

    Private Sub UcConcatFileName1_Load(sender As Object, e As EventArgs) Handles UcConcatFileName1.Load

    End Sub

    Private Sub swfcbVarFilter_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbVarFilter.CheckedChanged
        Panel2.Enabled = swfcbVarFilter.Checked

    End Sub

    ''' <summary>
    ''' Checking this box unchecks swfcbUpdateVar, whose handler then disables swfcbSerialVar.
    ''' Unchecking it only re-enables swfcbUpdateVar and leaves it unchecked.
    ''' </summary>
    Private Sub swfcbNoExecute_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbNoExecute.CheckedChanged
        If swfcbNoExecute.Checked Then
            swfcbUpdateVar.Checked = Not swfcbNoExecute.Checked
        End If

        swfcbUpdateVar.Enabled = Not swfcbNoExecute.Checked
    End Sub

    ''' <summary>
    ''' swfcbTakeNumberAllConfig can be used only while every configuration is selected.
    ''' </summary>
    Private Sub swfrbAllConfig_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAllConfig.CheckedChanged
        swfcbTakeNumberAllConfig.Enabled = swfrbAllConfig.Checked
    End Sub

End Class
End Namespace

' Edits the settings of a copy-file task. LoadData parses a configuration string into a
' configuration manager and fills the controls from it. StoreData writes the controls back into
' that same manager and serializes it to a string. The vault property must be set before LoadData,
' because both name builders load from it. LoadData must also run before StoreData or the folder
' button, since it creates the manager and keeps the standard object they use.
Imports myPDMStandard2013

Public Class ucCopyFiles
    Public Property vault As EPDM.Interop.epdm.IEdmVault10
    Dim myPDMStandard As myPDMStandard2013.Standard
    Dim rtcmTaskConfigMng As CopyFile.CopyFileConfigurationManagement(Of CopyFile.CopyFileConfigData)

    Public Function LoadData(setting As String, ByVal _myPDMStandard As myPDMStandard2013.Standard)
        myPDMStandard = _myPDMStandard
        ' Each call creates a fresh manager, so settings loaded by an earlier call are discarded
        ' before the new string is parsed.
        rtcmTaskConfigMng = New CopyFile.CopyFileConfigurationManagement(Of CopyFile.CopyFileConfigData)
        rtcmTaskConfigMng.LoadConfigurationFromConfigString(setting)

        myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

        UcConcatFileName2.mcShowFirstSonVar = True
        UcConcatFileName2.mcShowFixValue = True
        UcConcatFileName2.mcShowListCounter = True
        UcConcatFileName2.mcShowPDMVar = True
        UcConcatFileName2.mcShowPDMVarFolder = True
        UcConcatFileName2.mcShowSysVar = True
        UcConcatFileName2.loadData(vault, myPDMStandard.iLanguage)

        UcConcatFileName3.mcShowFirstSonVar = True
        UcConcatFileName3.mcShowFixValue = True
        UcConcatFileName3.mcShowListCounter = True
        UcConcatFileName3.mcShowPDMVar = True
        UcConcatFileName3.mcShowPDMVarFolder = True
        UcConcatFileName3.mcShowSysVar = True
        UcConcatFileName3.loadData(vault, myPDMStandard.iLanguage)

        UcConcatFileName2.TextValueWithIDCounter = rtcmTaskConfigMng.Configuration.NewName
        UcConcatFileName3.TextValueWithIDCounter = rtcmTaskConfigMng.Configuration.NewPath
        swftxtReplaceSpecialChar.Text = rtcmTaskConfigMng.Configuration.Path_SpecialChar
        swfcbUsedConfig.Checked = rtcmTaskConfigMng.Configuration.UsedConfiguration
        swftxtConfigList.Text = rtcmTaskConfigMng.Configuration.ListConfig
        ' This is set explicitly because assigning Checked its current value raises no
        ' CheckedChanged, so the handler below would not sync the list box.
        swftxtConfigList.Enabled = swfcbUsedConfig.Checked
        swfcbReplace.Checked = rtcmTaskConfigMng.Configuration.OverwriteCopy
    End Function
    Public Function StoreData() As String
        Dim config As String = ""
        rtcmTaskConfigMng.Configuration.NewName = UcConcatFileName2.TextValueWithIDCounter
        rtcmTaskConfigMng.Configuration.NewPath = UcConcatFileName3.TextValueWithIDCounter
        rtcmTaskConfigMng.Configuration.Path_SpecialChar = swftxtReplaceSpecialChar.Text
        rtcmTaskConfigMng.Configuration.UsedConfiguration = swfcbUsedConfig.Checked
        ' For example, "Default,Cut" is stored as "Default;Cut".
        rtcmTaskConfigMng.Configuration.ListConfig = swftxtConfigList.Text.Replace(",", ";") ' Remplacer les virgules
        rtcmTaskConfigMng.Configuration.OverwriteCopy = swfcbReplace.Checked

        rtcmTaskConfigMng.SaveConfigurationToConfigString(config)
        Return config
    End Function

    Private Sub SwfbGenerateLocation_Click(sender As Object, e As EventArgs) Handles SwfbGenerateLocation.Click
        Dim fd As FolderSelect.FolderSelectDialog = myPDMStandard.mcControl.OpenFolderDialog
        fd.InitialDirectory = vault.RootFolder.LocalPath
        fd.Title = myPDMStandard.mcmyCAD.Traduction2("DocBundle.msg111", "", "", "", "", "", "")
        If fd.ShowDialog(Me.Handle) = DialogResult.OK Then
            ' A cancelled or empty selection leaves the current path untouched.
            If Not String.IsNullOrEmpty(fd.SelectedPath) Then
                ' Stores the path relative to the vault through a token: with root C:\Vault,
                ' C:\Vault\Parts becomes |I#vaultrootpath|\Parts.
                UcConcatFileName3.TextValue = fd.SelectedPath.Replace(vault.RootFolderPath, "|I#vaultrootpath|")
            End If
        End If
    End Sub

    Private Sub swfcbUsedConfig_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbUsedConfig.CheckedChanged
        ' The configuration list is editable only while the use-configuration box is checked.
        swftxtConfigList.Enabled = swfcbUsedConfig.Checked
    End Sub
End Class

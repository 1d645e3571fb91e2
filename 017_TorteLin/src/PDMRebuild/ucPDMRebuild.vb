' Control that edits the rebuild task settings. LoadData parses a setting string into a new
' manager and copies its values into the controls. StoreData writes the control values back into
' that manager and serializes it to a string. LoadData must run first, because it creates
' rtcmTaskConfigMng.
Namespace PDMRebuild
Friend Class ucPDMRebuild
    Private myPDMStandard As myPDMStandard2013.Standard
    Private rtcmTaskConfigMng As PDMRebuildConfigurationManagement(Of PDMRebuildConfigData)

    'Rechargement des données
    Public Function LoadData(ByVal setting As String, ByVal _myPDMStandard As myPDMStandard2013.Standard)

        myPDMStandard = _myPDMStandard
        rtcmTaskConfigMng = New PDMRebuildConfigurationManagement(Of PDMRebuildConfigData)
        rtcmTaskConfigMng.LoadConfigurationFromConfigString(setting)

        Me.TextBox1.Text = rtcmTaskConfigMng.Configuration.listExtension
        Me.swfcbExtractDependencies.Checked = rtcmTaskConfigMng.Configuration.ExtractDependencies
        ' The enum becomes a combo index, so items must follow enRebuild order: index 0 is
        ' ForceRebuild.
        Me.swfcbRebuild.SelectedIndex = rtcmTaskConfigMng.Configuration.TypeRebuild

        ' The function always returns Nothing.
        Return Nothing

    End Function


    'Sauvegarde des données
    Public Overloads Function StoreData() As String

        Dim result As String = ""

        ' Spaces are removed and commas turned into semicolons, so "sldasm, slddrw" is stored as
        ' "sldasm;slddrw".
        rtcmTaskConfigMng.Configuration.listExtension = Me.TextBox1.Text.Replace(" ", "").Replace(",", ";")
        rtcmTaskConfigMng.Configuration.ExtractDependencies = Me.swfcbExtractDependencies.Checked
        ' The selected index is stored as the enum value, using the same order as LoadData.
        rtcmTaskConfigMng.Configuration.TypeRebuild = Me.swfcbRebuild.SelectedIndex

        rtcmTaskConfigMng.SaveConfigurationToConfigString(result)

        Return result

    End Function


End Class
End Namespace

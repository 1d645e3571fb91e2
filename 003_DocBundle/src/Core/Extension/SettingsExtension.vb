Imports System.Runtime.CompilerServices
Imports DocBundle.Data
Imports DocBundle.Tools
Imports DocBundle.Tools.PDM
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace Core.Extension

    Public Module SettingsExtension
        ''' <summary>
        ''' Extension method for <see cref="Settings"/> to return the flyLeaf path
        ''' </summary>
        ''' <param name="settings">The flyLeaf settings</param>
        ''' <param name="context">The context</param>
        ''' <returns>Return th path to flyleaf if the object <exception cref="Settings"></exception> exist and the a flyLeaf is define, return empty othersize</returns>
        <Extension()>
        Public Function GetFlyLeafPath(settings As Settings, context As Context) As String
            ' An id of zero or below means none is set. A configured file missing from the vault
            ' also gives an empty string.
            If settings.FlyLeafEdmId <= 0 Then Return String.Empty
            Dim filePath As String = PdmMgr.Instance.GetFilePath(context.EdmVault, settings.FlyLeafEdmId, settings.FlyLeafEdmParentFolderId)
            Return(If(PdmMgr.Instance.FileExists(context.EdmVault, filePath, True), filePath, String.Empty))
        End Function
        ''' <summary>
        ''' Extension method for <see cref="Settings"/> to return the watermark path
        ''' </summary>
        ''' <param name="settings">The watermark settings</param>
        ''' <param name="context">The context</param>
        ''' <returns>Return th path to watermark if the object <exception cref="Settings"></exception> exist, return empty othersize</returns>
        <Extension()>
        Public Function GetWaterMarkImagePath(settings As Settings, context As Context) As String
            ' Same rule as the fly leaf: an id of zero or below, or a missing file, gives an empty
            ' string.
            If settings.WaterMarkImageEdmId <= 0 Then Return String.Empty
            Dim filePath As String = PdmMgr.Instance.GetFilePath(context.EdmVault, settings.WaterMarkImageEdmId, settings.WaterMarkImageEdmParentId)
            Return(If(PdmMgr.Instance.FileExists(context.EdmVault, filePath, True), filePath, String.Empty))
        End Function

        <Extension()>
        Public Function GetIntercalaireWordPath(settings As Settings, context As Context) As String
            If String.IsNullOrEmpty(settings.IntercalaireWord) Then Return String.Empty
            Dim parentFolder As EPDM.Interop.epdm.IEdmFolder5
            ' The setting is appended to RootFolderPath without adding a separator. parentFolder
            ' is filled by the lookup and used only when a file is found.
            Dim edmfile = context.EdmVault.GetFileFromPath(context.EdmVault.RootFolderPath & settings.IntercalaireWord, parentFolder)

            If edmfile IsNot Nothing Then
                Return edmfile.GetLocalPath(parentFolder.ID)
            End If
            Return String.Empty
        End Function

        <Extension()>
        Public Function GetGenerationNameValue(settings As Settings, context As Context, fieldConverterGeneration As FieldConverter2) As String
            Dim fileName As String = PdmMgr.Instance.GetValue(settings.GenerationName, context.EdmFile, context.EdmParentFolder, fieldConverterGeneration, "")

            ' Strips the six-character ".mptdb" extension with a case-sensitive check. Example:
            ' "Plan.mptdb" becomes "Plan".
            If fileName.EndsWith(".mptdb") Then
                fileName = fileName.Remove(fileName.Length - 6, 6)
            End If

            Return fileName
        End Function

    End Module
End Namespace

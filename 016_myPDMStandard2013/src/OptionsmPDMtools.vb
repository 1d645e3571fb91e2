' Keeps this tool's settings in a vault dictionary named "myPDMtools". One kind of setting is the
' ID of the vault folder that holds the installation files; GetLocalInstallationFolder resolves
' that stored folder or asks for one through a dialog, and the private GetLocalInstallation then
' fetches the folder's files to the local cache. The other kind is a set of versioned option
' strings. A save splits each string across three keys per version, and a load joins the three
' keys again. If the requested version has nothing stored, the load steps back through lower
' versions down to 2016 and finally reads a separate "myPDMtools_2013" dictionary.
Imports EPDM.Interop.epdm
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Compression
Imports System.Math
Imports System.Net.Mail
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMtools.Tools
Imports myPDMStandard2013.myPDMtools.CommandTools
Imports myPDMStandard2013.myPDMtools.Command_Classes
Imports myPDMStandard2013.My.Resources
Imports myPDMStandard2013.myPDMtools.BasicTools
Imports myPDMStandard2013.Talsaro.ePDMCore

Public Class OptionsmPDMtools

	''' <summary>
	''' Returns the local path of the installation folder, or "" on cancel or error. FirstShow
	''' becomes True only when no folder ID is stored yet. ForceShow opens the dialog even when the
	''' stored folder resolves.
	''' </summary>
	Public Shared Function GetLocalInstallationFolder(poVault As IEdmVault5, ByRef FirstShow As Boolean, Optional ForceShow As Boolean = False) As String
		' Stays 0 unless a stored folder resolves, so with ForceShow any folder chosen after a
		' failed lookup counts as a change and triggers the restart message.
		Dim intPreviousInstallPathID As Integer
		Try
			Dim myPDMtoolsOptions As DictionaryManagement = Nothing
			Dim previousInstallPath As IEdmFolder5 = Nothing
			Dim sLastFolderPDM As String
			Dim configurationFile As myPDMStandard.InstallationFile


			myPDMtoolsOptions = New DictionaryManagement(poVault, "myPDMtools", True)
			sLastFolderPDM = myPDMtoolsOptions.GetValue("InstallPathID")
			' Lookup errors are swallowed here, as is a Nothing result through Exit Try. Either
			' way previousInstallPath stays Nothing and the dialog opens with no preset folder.
			Try
				If myPDMtoolsOptions.GetValue("InstallPathID") <> "" Then
					previousInstallPath = poVault.GetObject(EdmObjectType.EdmObject_Folder, sLastFolderPDM)
					If previousInstallPath Is Nothing Then
						Exit Try
					Else
						intPreviousInstallPathID = previousInstallPath.ID
						' Files are fetched before the path is returned, so callers find the
						' installation files on disk.
						GetLocalInstallation(poVault, previousInstallPath)
						If Not ForceShow Then
							Return previousInstallPath.LocalPath
						End If
					End If
				Else
					FirstShow = True
				End If

			Catch ex As Exception
			End Try

			' The dialog gets the vault and the current folder. After OK, ffolder is read back as
			' the user's choice.
			configurationFile = New myPDMStandard.InstallationFile() With {.vault = poVault, .ffolder = previousInstallPath}
			' Only French gets translated text; every other vault language gets English.
			If poVault.Language = EdmLanguage.EdmLang_French Then
				configurationFile.lInfo.Text = "Dans cette fenêtre, vous devez indiquer l'emplacement dans votre coffre PDM où sont situés les fichiers d'installation myPDMtools"
				configurationFile.lFolderPDM.Text = "Dossier contenant les fichiers d'installation myPDMtools:"
				configurationFile.lWarning.Text = "Attention: les fichiers d'installation doivent être archivés"
				configurationFile.OK_Button.Text = "OK"
				configurationFile.Cancel_Button.Text = "Cancel"
				configurationFile.Text = "myPDMtools installation"
			Else
				configurationFile.lInfo.Text = "In this window, you must set the location in your PDM vault where the myPDMtools installation files are located"
				configurationFile.lFolderPDM.Text = "Folder containing the myPDMtools installation files:"
				configurationFile.lWarning.Text = "Warning: installation files must be checked in"
				configurationFile.OK_Button.Text = "OK"
				configurationFile.Cancel_Button.Text = "Cancel"
				configurationFile.Text = "myPDMtools installation"
			End If
			If configurationFile.ShowDialog() = DialogResult.OK Then
				' The new ID is saved before the restart notice, so the notice is purely
				' informational.
				myPDMtoolsOptions.SetValue("InstallPathID", configurationFile.ffolder.ID)
				If ForceShow Then
					If intPreviousInstallPathID <> configurationFile.ffolder.ID Then
						If poVault.Language = EdmLanguage.EdmLang_French Then
							MessageBox.Show("Vous devez redemarrer les postes clients ou faire un PDMrestart pour que la modification soit prises en compte !")
						Else
							MessageBox.Show("All clients machines will have be restarted (or launch PDMRestart) to ensuire that the new path file is taken into account!")
						End If

					End If
				End If
				GetLocalInstallation(poVault, configurationFile.ffolder)
				Dim sLocalPath As String = configurationFile.ffolder.LocalPath
				configurationFile.Dispose()
				Return sLocalPath
			End If
			configurationFile.Dispose()
			configurationFile = Nothing
			Return ""
		Catch ex As Exception
			Return ""
		End Try
	End Function

	''' <summary>
	''' Writes the folder ID directly, with no dialog and no file fetch. Returns False only if the
	''' dictionary access throws.
	''' </summary>
	Public Shared Function SetLocalInstallationFolder(poVault As IEdmVault5, idFolder As String) As Boolean
		Try
			Dim myPDMtoolsOptions As DictionaryManagement = New DictionaryManagement(poVault, "myPDMtools", True)
			myPDMtoolsOptions.SetValue("InstallPathID", idFolder)
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Resolves a vault path to a folder and then delegates to the private overload that fetches
	''' the files.
	''' </summary>
	Public Shared Function GetLocalInstallation(poVault As IEdmVault5, oFolder As String) As Boolean
		Try
			Dim oFolder2 As IEdmFolder5
			oFolder2 = poVault.GetFolderFromPath(oFolder)
			Return GetLocalInstallation(poVault, oFolder2)
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Walks the folder's files by position. An unlocked file gets its latest version together with
	''' its references. A checked-out file is fetched only when it is checked out on another
	''' computer, so a working copy checked out on this machine is not overwritten. Per-file errors
	''' are ignored so one failure does not stop the loop.
	''' </summary>
	Private Shared Function GetLocalInstallation(poVault As IEdmVault5, oFolder As IEdmFolder5) As Boolean
		Try
			Dim oPos As IEdmPos5
			Dim lFile As IEdmFile5
			Try
				oPos = oFolder.GetFirstFilePosition
				Do Until oPos.IsNull
					lFile = oFolder.GetNextFile(oPos)
					Try
						If lFile.IsLocked = False Then
							lFile.GetFileCopy(0, Nothing, Nothing, EdmGetFlag.EdmGet_Refs)
						Else
							If lFile.LockedOnComputer <> My.Computer.Name Then
								lFile.GetFileCopy(0)
							End If
						End If
					Catch ex As Exception
					End Try
				Loop
			Catch ex As Exception
			End Try

			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Builds an options object from the joined string of the newest saved version. On error it
	''' returns a new, empty options object.
	''' </summary>
	Public Shared Function LoadmyPDMtoolsOptions(poVault As IEdmVault5, intVersion As Integer) As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)
		Try
			Dim SaveLoadOptions As New myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)
			SaveLoadOptions.LoadConfigurationFromConfigString(myPDMStandard2013.OptionsmPDMtools.GetPreviousVersionOptions(poVault, intVersion))
			Return SaveLoadOptions
		Catch ex As Exception
			Return New myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)
		End Try
	End Function

	Public Shared Function SavemyPDMtoolsOptions(poVault As IEdmVault5, intVersion As Integer, stOption As String) As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)
		Try

			Dim strOption1 As String
			Dim strOption2 As String
			Dim strOption3 As String
			Dim lenOption As Integer
			Dim lenOption3 As Integer

			lenOption = stOption.Length
			' The Double result of "/" is rounded to Integer. Length 10 gives 3.33, rounded to 3,
			' so the parts are 3, 3 and 4 characters. Length 11 gives 3.67, rounded to 4, so the
			' parts are 4, 4 and 3. The third part always takes the remainder.
			lenOption3 = (lenOption / 3)

			strOption1 = stOption.Substring(0, lenOption3)
			strOption2 = stOption.Substring(lenOption3, lenOption3)
			strOption3 = stOption.Substring(lenOption3 + lenOption3, lenOption - (lenOption3 + lenOption3))


			Dim myPDMtoolsOption As DictionaryManagement = New DictionaryManagement(poVault, "myPDMtools", True)
			' The keys follow the pattern Options_<version>_1 to _3, and GetPreviousVersionOptions
			' joins them in the same order.
			myPDMtoolsOption.SetValue("Options_" & intVersion & "_1", strOption1)
			myPDMtoolsOption.SetValue("Options_" & intVersion & "_2", strOption2)
			myPDMtoolsOption.SetValue("Options_" & intVersion & "_3", strOption3)
		Catch ex As Exception
			Return New myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)
		End Try
	End Function

	''' <summary>
	''' Tries the given version first and then each lower one. For example, if 2019 is requested and
	''' only 2017 was saved, it reads 2019, then 2018, then 2017 and returns that. Do...Loop Until
	''' checks at least one version even if the request is below 2016.
	''' </summary>
	Private Shared Function GetPreviousVersionOptions(poVault As IEdmVault5, stLastVersion As Integer) As String
		Try
			Dim myPDMtoolsOption As DictionaryManagement = Nothing
			myPDMtoolsOption = New DictionaryManagement(poVault, "myPDMtools", True)
			Dim intFirstVersion As Integer
			Dim strOptions As String
			' The string is implicitly converted to the Integer lower bound of the search.
			intFirstVersion = "2016"
			Do
				strOptions = myPDMtoolsOption.GetValue("Options_" & stLastVersion & "_1") &
					myPDMtoolsOption.GetValue("Options_" & stLastVersion & "_2") &
					myPDMtoolsOption.GetValue("Options_" & stLastVersion & "_3")
				If strOptions <> "" Then
					Exit Do
				End If
				stLastVersion = stLastVersion - 1
			Loop Until stLastVersion < intFirstVersion
			' The legacy dictionary is read only when no version in the range has any stored text.
			If strOptions = "" Then
				strOptions = GetFirstVersionmyPDMtoolsOptions(poVault)
			End If
			Return strOptions
		Catch ex As Exception
			Return ""
		End Try
	End Function

	''' <summary>
	''' Reads the single key of the same name from the legacy dictionary. Returns "" on error.
	''' </summary>
	Private Shared Function GetFirstVersionmyPDMtoolsOptions(poVault As IEdmVault5) As String
		Try
			Dim myPDMtoolsOption As DictionaryManagement
			myPDMtoolsOption = New DictionaryManagement(poVault, "myPDMtools_2013", True)
			Dim strOptions As String

			strOptions = myPDMtoolsOption.GetValue("myPDMtools_2013")

			Return strOptions
		Catch
			Return ""
		End Try
	End Function
End Class

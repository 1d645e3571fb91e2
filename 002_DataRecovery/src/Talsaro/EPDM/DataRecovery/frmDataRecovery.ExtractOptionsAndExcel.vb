' Part of the main form: it loads saved extraction settings into the form's controls, keeps
' dependent controls enabled or disabled to match their checkboxes, runs the work unattended when
' the form is shown in auto mode, and lets the user pick an Excel data file that is then read
' asynchronously. A helper class, FileAndParent, pairs a vault file with its parent folder and
' sorts the file into a kind by its extension. The oVault connection must be ready before
' LoadExtractOptions or the file dialog uses it.
Imports DataRecovery.Talsaro.EPDM.DataRecovery
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports System.ComponentModel
Imports System.IO

Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form

#Region "ExtractOptions"
    ''' <summary>
    ''' Fills the extraction controls from a settings object and may rewrite its
    ''' TemplateExcelExtract in place, so the caller's settings hold the adjusted path afterwards.
    ''' </summary>
    Private Sub LoadExtractOptions(ByVal oSettingsExtract As clSettingsExtract)

        Me.swfrbExportAttribut.Checked = True

        'chemin d'export
        Try
            ' If AxFolders is empty, First throws, the catch runs and the message gets an empty
            ' folder ID instead of a number.
            Dim efolder As IEdmFolder5 = oVault.GetObject(EdmObjectType.EdmObject_Folder, oSettingsExtract.AxFolders.First.cFolderID)
            Me.swftxtExtractRootFolderPath.Text = efolder.LocalPath
        Catch ex As Exception
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg227", If(oSettingsExtract.AxFolders.Any, Convert.ToString(oSettingsExtract.AxFolders.First.cFolderID), ""), "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.swftxtExtractRootFolderPath.Text = ""
        End Try

        'template file
        If oSettingsExtract.blExtractAllAuto = True Then
            oSettingsExtract.TemplateExcelExtract = ""
        Else
            ' A template path saved against another machine's vault root is moved to this root.
            ' For example, "X:\Vaults\MyVault\Tpl\a.xlsx" with vault name MyVault and root
            ' "C:\PDM\MyVault" becomes "C:\PDM\MyVault\Tpl\a.xlsx". The path changes only when the
            ' split gives exactly two parts.
            If Not Directory.Exists(Path.GetDirectoryName(oSettingsExtract.TemplateExcelExtract)) Then
                Dim stPathParts() As String = myCADstandard.mcStrings.Split(oSettingsExtract.TemplateExcelExtract, "\" & oVault.Name & "\")
                If stPathParts.Count = 2 Then
                    oSettingsExtract.TemplateExcelExtract = oVault.RootFolderPath & "\" & stPathParts(1)
                End If
            End If
        End If
        ' Uses a case-insensitive prefix test, so only templates under the local vault root are
        ' requested from the vault.
        If oSettingsExtract.TemplateExcelExtract.ToLower.StartsWith(oVault.RootFolderPath.ToLower) Then
            Try
                myCADstandard.mcPdm.GetCopyFileFromVault(CType(oVault, EdmVault5), oSettingsExtract.TemplateExcelExtract, 0, EdmGetFlag.EdmGet_Refs)
            Catch ex As Exception
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg228", oSettingsExtract.TemplateExcelExtract, "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
        ' Checked after the fetch attempt, so a template outside the vault, or one whose fetch
        ' failed, is still reported if it is missing on disk.
        If Not oSettingsExtract.blExtractAllAuto AndAlso Not System.IO.File.Exists(oSettingsExtract.TemplateExcelExtract) Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg228", oSettingsExtract.TemplateExcelExtract, "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Me.swftxtTemplateExcelExtract.Text = oSettingsExtract.TemplateExcelExtract

        Me.swftxtDestExcelExtract.Text = oSettingsExtract.DestPathExcelExtract

        Me.swfcbExtractAllAuto.Checked = oSettingsExtract.blExtractAllAuto

        Select Case oSettingsExtract.TypeExtraction
            Case clDeclare.ExtractionType.eFiles
                Me.swfrbTypeFiles.Checked = True
                Me.swftxtColunmExport.Text = oSettingsExtract.ColumnName
            Case clDeclare.ExtractionType.eFolders
                Me.swfrbTypeFolders.Checked = True
                Me.swftxtColunmExportFolder.Text = oSettingsExtract.ColumnName
        End Select

        Me.swftxtColunmExport.Text = oSettingsExtract.ColumnName
        Me.swftxtColumnConfig.Text = oSettingsExtract.ColumnConfigName
        ' The stored numeric TypeExtension is used directly as the combo index, so the order of
        ' the combo items must match its values.
        Me.swfcbFileIdentifierExport.SelectedIndex = oSettingsExtract.TypeExtension
        Select Case oSettingsExtract.TypeConfig
            Case clDeclare.ConfigurationType.eCurrent
                Me.swfrbAllConfig.Checked = True
            Case clDeclare.ConfigurationType.eDefinedConfig
                Me.swfrbConfig.Checked = True
        End Select
        Me.swftxtProcessConfigName.Text = oSettingsExtract.ProcessConfigName
        Me.swflColumnLevel.Text = oSettingsExtract.ColumnLevel

        Me.swfcbOnlyExtExtract.Checked = oSettingsExtract.blOnlyExt
        Me.swftbOnlyExtExtract.Text = String.Empty
        ' Joins the extensions with ";" and then drops the final separator, so {"dwg","pdf"} shows
        ' as "dwg;pdf". A Nothing list leaves the box empty.
        If Not oSettingsExtract.OnlyExtList Is Nothing Then
            For Each str As String In oSettingsExtract.OnlyExtList
                Me.swftbOnlyExtExtract.Text = Me.swftbOnlyExtExtract.Text & str & ";"
            Next
        End If
        If Me.swftbOnlyExtExtract.Text <> String.Empty AndAlso Me.swftbOnlyExtExtract.Text.Last = ";" Then
            Me.swftbOnlyExtExtract.Text = Me.swftbOnlyExtExtract.Text.Remove(Me.swftbOnlyExtExtract.Text.Length - 1, 1)
        End If
        ' Set directly because CheckedChanged does not fire when Checked is assigned the value it
        ' already has.
        Me.swftbOnlyExtExtract.Enabled = swfcbOnlyExtExtract.Checked

    End Sub

#End Region

    ''' <summary>
    ''' In auto mode the work runs once on first display, unless a stop was already flagged. Either
    ''' way the form closes unless ManualMode is set, in which case it stays open with btnNext
    ''' hidden.
    ''' </summary>
    Private Sub frmDataRecovery_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If AutoMode = True Then
            If ProcessStoped = False Then
                myCADstandard.mcmyCAD.SendStat(oVault, "DataRecovery", "myPDMtools")
                Call Work(False)
                If ManualMode = False Then
                    Me.Close()
                Else
                    Me.btnNext.Visible = False
                End If
            Else
                If ManualMode = False Then
                    Me.Close()
                Else
                    Me.btnNext.Visible = False
                End If
            End If
        End If

    End Sub

#Region "Enumérations"
    ''' <summary>
    ''' Values run from 0 for View upward in the order declared.
    ''' </summary>
    Public Enum Args
        View
        Login
        PassWord
        SettingsMode
        SettingsID
        AutoMode
        Language
        ManualMode
        PathRapport
        PathFolderXmlRapports
    End Enum

#End Region

#Region "Properties"

#End Region

    Private Sub tvWindows_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvWindows.AfterSelect
        FolderSelect.Text = e.Node.FullPath
    End Sub

    Private Sub swfcbCreateFolderPDM_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCreateFolderPDM.CheckedChanged
        swftbPathStart.Enabled = swfcbCreateFolderPDM.Checked
    End Sub

    Private Sub UserPanel4_Click(sender As Object, e As EventArgs) Handles UserPanel4.Click


    End Sub
    Private Sub swfcbOnlyExtExtract_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbOnlyExtExtract.CheckedChanged
        swftbOnlyExtExtract.Enabled = swfcbOnlyExtExtract.Checked
    End Sub

    Private Sub swfcbExtractAllAuto_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbExtractAllAuto.CheckedChanged
        If swfcbExtractAllAuto.Checked Then
            Me.swftxtTemplateExcelExtract.Enabled = False
        Else
            Me.swftxtTemplateExcelExtract.Enabled = True
        End If
    End Sub

    Private Sub swfcbCreateFiles_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCreateFiles.CheckedChanged
        swfbSettingModel.Enabled = swfcbCreateFiles.Checked

    End Sub


    ''' <summary>
    ''' The filter is built from two translated strings joined by "|", which the dialog reads as a
    ''' description and pattern pair. FilterIndex 1 selects that first pair.
    ''' </summary>
    Private Async Sub btnOpenExcelFile_ClickAsync(sender As Object, e As EventArgs) Handles btnOpenExcelFile.Click
        Try
            Dim strExcelFileType As String = ""

            strExcelFileType += myCADstandard.mcmyCAD.Traduction2("msg231", "", "", "", "", "", "")
            strExcelFileType = strExcelFileType & "|" & myCADstandard.mcmyCAD.Traduction2("msg232", "", "", "", "", "", "")
            ' GetDirectoryName can throw on an empty or malformed text box value. The empty catch
            ' then just skips this starting folder.
            Try
                If Directory.Exists(System.IO.Path.GetDirectoryName(swftxtDataFile.Text)) Then
                    swfofdAddFile.InitialDirectory = System.IO.Path.GetDirectoryName(swftxtDataFile.Text)
                End If
            Catch ex As Exception

            End Try
            ' The dialog keeps InitialDirectory between clicks, so the vault root or Desktop
            ' fallback only applies while no folder has been set yet.
            If String.IsNullOrEmpty(swfofdAddFile.InitialDirectory) Then
                Try
                    swfofdAddFile.InitialDirectory = oVault.RootFolderPath
                Catch ex As Exception
                    swfofdAddFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
                End Try

            End If

            swfofdAddFile.Title = myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.lblSelectDataFile.Text", "", "", "", "", "", "")
            swfofdAddFile.Filter = strExcelFileType
            swfofdAddFile.FilterIndex = 1
            swfofdAddFile.Multiselect = False

            If swfofdAddFile.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Try

                    ' The text box is updated before reading, so it shows the chosen file even if
                    ' the read then fails.
                    swftxtDataFile.Text = swfofdAddFile.FileName

                    Await ReadExcelFileAsync(swfofdAddFile.FileName)
                Catch ex As System.Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    System.Windows.Forms.MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msgError", "", "", "", "", "", "") & vbCrLf & ex.ToString, Me.Text, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myCADstandard.myCAD_WriteInLog("Error in 'btnOpenExcelFile_ClickAsync'", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Returns ReadExcelFileAsync2's result for the given path. The busy indicator shows, and the
    ''' open button is disabled, while the await runs, so a second read cannot be started from that
    ''' button meanwhile.
    ''' </summary>
    Public Async Function ReadExcelFileAsync(value As String) As Task(Of Boolean)
        Me.swfpbBusy.Visible = True
        Me.btnOpenExcelFile.Enabled = False
        Dim value1 = Await ReadExcelFileAsync2(value)
        Me.swfpbBusy.Visible = False
        Me.btnOpenExcelFile.Enabled = True
        Return value1
    End Function

End Class

End Namespace
''' <summary>
''' Holds a vault file together with its parent folder. It classifies the file by extension and
''' collects out-of-vault references and a dependency report for it.
''' </summary>
Public Class FileAndParent

    Public Enum TypeFile
        Other = 0
        Part = 1
        Assembly = 2
        Drawing = 3
    End Enum

    ''' <summary>
    ''' Set once in the constructor and exposed only through the read-only EpdmFile and ParentFolder
    ''' properties.
    ''' </summary>
    Dim _riedmFile As IEdmFile5
    Dim _riedmParentFolder As IEdmFolder5

    Private _entype As TypeFile

    Public Property entype As TypeFile
        Get
            Return _entype
        End Get
        Set(ByVal value As TypeFile)
            _entype = value
        End Set
    End Property


    ''' <summary>
    ''' Liste des réferences qui n'existent pas dans ePDM. Elles sont par adresse locale. String(0) -> Name. String(1) -> LocalPath
    ''' </summary>
    Public Property lstRefOutOfePDM() As List(Of String())

    ''' <summary>
    ''' Rapport en html des dépendances.
    ''' </summary>
    Public Property stReportDependencies As String


    ''' <summary>
    ''' The type comes from the lowercased extension, so "Bracket.SLDPRT" gives ".sldprt" and then
    ''' Part. Any extension not listed, including none, gives Other.
    ''' </summary>
    Public Sub New(ByVal v_riedmFile As IEdmFile5, ByVal v_riedmParentFolder As IEdmFolder5)
        _riedmFile = v_riedmFile
        _riedmParentFolder = v_riedmParentFolder

        Select Case System.IO.Path.GetExtension(v_riedmFile.Name).ToLower
            Case ".sldprt"
                Me.entype = TypeFile.Part
            Case ".sldasm"
                Me.entype = TypeFile.Assembly
            Case ".slddrw"
                Me.entype = TypeFile.Drawing
            Case Else
                Me.entype = TypeFile.Other
        End Select

        ' Starts as an empty list so callers can add references without checking for Nothing.
        ' stReportDependencies is left at Nothing.
        Me.lstRefOutOfePDM = New List(Of String())
    End Sub
    Public ReadOnly Property EpdmFile() As IEdmFile5
        Get
            Return _riedmFile
        End Get
    End Property
    Public ReadOnly Property ParentFolder() As IEdmFolder5
        Get
            Return _riedmParentFolder
        End Get
    End Property
End Class

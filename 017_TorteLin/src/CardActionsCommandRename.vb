' Implements the card-action command that renames the file targeted by a PDM command. Run takes
' the file and folder IDs from the first command data entry and refreshes and wraps them. It then
' loads the rename settings from the action's serialized setting and turns every configured
' condition the file passes into a rename request. All requests go to standard.mcPdm.RenameFiles
' in one call. The action ends Failed if that call returns False or the file wrapper reports
' Error, otherwise Done. Config builds the rename settings form, and the settings are written back
' only through its OK button.
Imports System.Windows.Forms
Imports CardActions
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports TorteLin.TaskActions

<Serializable>
Friend Class CardActionsCommandRename
    Implements ICardActionsCommand
    ''' <summary>
    ''' Fixed per class; CommandName is the enum member's name, so renaming the enum member changes
    ''' the displayed command name.
    ''' </summary>
    Private _command As ECardActionsCommands = ECardActionsCommands.Rename

#Region "Interface"
    Public ReadOnly Property Command As ECardActionsCommands Implements ICardActionsCommand.Command
        Get
            Return _command
        End Get
    End Property

    Public ReadOnly Property CommandName As String Implements ICardActionsCommand.CommandName
        Get
            Return _command.ToString
        End Get
    End Property

    Public ReadOnly Property IconIndex As Integer Implements ICardActionsCommand.IconIndex
        Get
            ' IconHoverIndex returns the same index, so the icon does not change on hover.
            Return 8
        End Get
    End Property

    Public ReadOnly Property IconHoverIndex As Integer Implements ICardActionsCommand.IconHoverIndex
        Get
            Return 8
        End Get
    End Property

    Public ReadOnly Property CommandConditionAvailable As Boolean Implements ICardActionsCommand.CommandConditionAvailable
        Get
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Only ppoData(0) is read, so when the command carries several items only the first one is
    ''' renamed here.
    ''' </summary>
    Public Function Run(action As CardAction, standard As myPDMStandard2013.Standard, ByRef poCmd As EPDM.Interop.epdm.EdmCmd, ByRef ppoData() As EPDM.Interop.epdm.EdmCmdData, ByRef mpoExtra As Object, ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run
        ' If any later step throws, the Catch rethrows without touching the status, so the action
        ' stays Running rather than Failed.
        action.ActionStatus = ActionStatus.Running
        Try
            ' Each tuple holds the file, the condition's VarToRename, blIncrementFile and
            ' blRenameDrwWith3D. A file gets one tuple per matching condition, so two matching
            ' conditions give two tuples for the same file.
            Dim listOfCouple As New List(Of Tuple(Of ePDMFile, String, Boolean, Boolean))

            Dim iedmFile5 As EPDM.Interop.epdm.IEdmFile5 = poCmd.mpoVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
            Dim iedmFolder5 As EPDM.Interop.epdm.IEdmFolder5 = poCmd.mpoVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)
            iedmFile5.Refresh()
            iedmFolder5.Refresh()

            ' The same wrapper object is placed in the processing list, so after RenameFiles its
            ' Status and Comment reflect whatever that call set on the file.
            action.ePDMFile = New ePDMFile(poCmd.mpoVault, iedmFile5, iedmFolder5)
            Dim CollectionOfFilesToProcess As New List(Of ePDMFile)
            CollectionOfFilesToProcess.Add(action.ePDMFile)

            Dim ConfigManagement As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            ConfigManagement.LoadConfigurationFromConfigString(action.SerializedActionSetting)
            Dim lstConditions As List(Of TaskActionsConfigData.clRenameConditions) = ConfigManagement.Configuration.lstConditions

            For Each ligne As ePDMFile In CollectionOfFilesToProcess
                Dim fieldConverter As New FieldConverter2(ligne.File, ligne.ParentFolder)
                ' FindAll keeps every condition for which TestRenameConditions returns True,
                ' evaluated with a FieldConverter2 built for this file and its folder. If none
                ' match, no tuple is added and RenameFiles receives an empty list.
                For Each Condition As TaskActionsConfigData.clRenameConditions In lstConditions.FindAll(Function(m) clTaskActionsService.TestRenameConditions(ligne.File, standard, m, fieldConverter))
                    listOfCouple.Add(New Tuple(Of ePDMFile, String, Boolean, Boolean)(ligne, Condition.VarToRename, Condition.blIncrementFile, Condition.blRenameDrwWith3D))
                Next
            Next


            ' There are two failure paths: a False return gives a fixed message, while an Error
            ' status on the file passes the file's own Comment on as the action error.
            If Not standard.mcPdm.RenameFiles(poCmd.mpoVault, listOfCouple) Then
                action.Error = "The renaming failed for an unknown reason. Please contact support."
                action.ActionStatus = ActionStatus.Failed
                Return False
            End If
            If action.ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error Then
                action.Error = action.ePDMFile.Comment
                action.ActionStatus = ActionStatus.Failed
                Return False
            End If
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try
        action.ActionStatus = ActionStatus.Done
        Return True
    End Function


    ''' <summary>
    ''' The form is returned without being shown; the caller decides how to display it.
    ''' </summary>
    Public Function Config(action As CardAction, standard As myPDMStandard2013.Standard, vault As EPDM.Interop.epdm.EdmVault5) As Form Implements CardActions.ICardActionsCommand.Config
        Dim frm As New frmRenameFiles(vault, standard)
        standard.mcmyCAD.TraductionsForm(frm, frm, Nothing)
        frm.Text = "CardActions - " & action.Name
        frm.Name = "CardActions - " & action.Name
        frm.LoadData(action.SerializedActionSetting)
        ' Settings are saved only if the form's DialogResult is already OK when this click handler
        ' runs. Closing the form any other way leaves SerializedActionSetting unchanged.
        AddHandler frm.OK_Button.Click, Sub(s, e)
                                            If frm.DialogResult = DialogResult.OK Then
                                                action.SerializedActionSetting = frm.StoreData
                                            End If
                                        End Sub
        Return frm
    End Function

#End Region
End Class

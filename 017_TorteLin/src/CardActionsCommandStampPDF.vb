' Implements the card-action command that stamps the PDF for the file targeted by a PDM command.
' Run wraps the file from the first command data entry and loads the stamp settings from the
' action's serialized setting, throwing if they cannot be loaded. It then hands a one-file list to
' StampPDFservices.Work, and the wrapper's status afterwards decides Failed or Done. Config wraps
' a ucStampPDF control in a CommandConfigForm and copies the control's data back to the action
' when the form is disposed.
Imports System.Windows.Forms
Imports CardActions
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports TorteLin.StampPDF

<Serializable>
Friend Class CardActionsCommandStampPDF
    Implements ICardActionsCommand
    Private _command As ECardActionsCommands = ECardActionsCommands.StampPDF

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
            Return 6
        End Get
    End Property

    Public ReadOnly Property IconHoverIndex As Integer Implements ICardActionsCommand.IconHoverIndex
        Get
            Return 6
        End Get
    End Property

    Public ReadOnly Property CommandConditionAvailable As Boolean Implements ICardActionsCommand.CommandConditionAvailable
        Get
            Return True
        End Get
    End Property

    Public Function Run(action As CardAction, standard As myPDMStandard2013.Standard, ByRef poCmd As EPDM.Interop.epdm.EdmCmd, ByRef ppoData() As EPDM.Interop.epdm.EdmCmdData, ByRef mpoExtra As Object, ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run
        action.ActionStatus = ActionStatus.Running
        Try
            Dim StampPDFservices As New StampPDFservices(poCmd.mpoVault, standard, "", False, False)

            ' As in the rename command, only the first entry of ppoData is used.
            Dim iedmFile5 As EPDM.Interop.epdm.IEdmFile5 = poCmd.mpoVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
            Dim iedmFolder5 As EPDM.Interop.epdm.IEdmFolder5 = poCmd.mpoVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)
            iedmFile5.Refresh()
            iedmFolder5.Refresh()

            Dim _File = New ePDMFile(poCmd.mpoVault, iedmFile5, iedmFolder5)
            Dim CollectionOfFilesToProcess As New List(Of ePDMFile)
            CollectionOfFilesToProcess.Add(_File)

            Dim ConfigManagement As New StampPDFConfigurationManagement(Of StampPDFConfigData)
            ' Load failure is raised as an exception rather than a Failed status. The Catch
            ' rethrows it, so the action stays Running and the caller sees the exception.
            If Not ConfigManagement.LoadConfigurationFromConfigString(action.SerializedActionSetting) Then
                Throw New Exception("Error while loading StampPDF option. Please contact support.")
            End If
            ' The same one-file list is passed for both list arguments, so _File is the only file
            ' Work sees in either.
            StampPDFservices.Work(CollectionOfFilesToProcess, ConfigManagement, CollectionOfFilesToProcess)

            ' Failure is read from _File's Status after Work, and its Comment becomes the action's
            ' error text.
            If _File.Status = clPDM.StatusTaskPropertiesFiles.Error Then
                action.Error = _File.Comment
                action.ActionStatus = ActionStatus.Failed
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
        action.ActionStatus = ActionStatus.Done
        Return True
    End Function

    Public Function Config(action As CardAction, standard As myPDMStandard2013.Standard, vault As EPDM.Interop.epdm.EdmVault5) As Form Implements CardActions.ICardActionsCommand.Config
        ' The control receives the vault before LoadData runs.
        Dim uc As New ucStampPDF With {.vault = vault}
        uc.LoadData(action.SerializedActionSetting, standard)
        Dim frm As New CardActions.Forms.CommandConfigForm(uc, action)
        ' Settings are copied when the form is disposed, so they are written back whether the
        ' dialog was confirmed or cancelled.
        AddHandler frm.Disposed, Sub(s, e)
                                     action.SerializedActionSetting = uc.StoreData
                                 End Sub
        Return frm
    End Function

#End Region
End Class

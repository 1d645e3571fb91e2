' Writes the header row of a CSV export for a PDM report and translates history action keywords
' into display labels. The caller passes the name of a result list, and AddColNameInCSV picks the
' matching column list held in this class's public fields. It joins that list with the separator
' and writes one line to a StreamWriter the caller has already opened. Most report types then
' append the shared preview columns from the report configuration, while the custom query takes
' its headers from the first table of a supplied DataSet. TraductActionName maps an action keyword
' to a translated label. Both methods report errors by message box and log rather than rethrowing.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDM
Imports myPDMStandard2013.PDMReport
Imports myPDMStandard2013.PDM.Document
Imports myPDMStandard2013.PDM.PDMWinUtils
Imports myPDMStandard2013.PDM.Licensing
Imports myPDMStandard2013.PDMReport.ProcessPDMReport

Partial Public Class ProcessPDMReport

    ''' <summary>
    ''' Column header lists, one per report type. They are declared here without being initialised,
    ''' so each list must be filled before AddColNameInCSV runs for its report. Otherwise the For
    ''' Each over Nothing throws, and the catch block reports the error.
    ''' </summary>
    Public lstColRebuild, lstColMapping, lstColAllOp, lstColCheckOut, lstColRollBack, lstColDuplicate, lstColDelete, lstColVarWhereUsed As List(Of String)
    Public lstColRevisions, lstColWasIn, lstColSysHistory, lstColSizeOfProject, lstColRightsGroups, lstColRightsUsers, lstColTasks As List(Of String)
    Public lstColBomDelete, lstColEmptyFolders, lstColBomLatest, lstColCharProhibited, lstColDrw3D, lstCol3Din3D, lstColBomBadStatus As List(Of String)
    Public lstColVerifyNames, lstColGoToState, lstColVariableValue, lstColDRWwithout3D, lstColOutVault As List(Of String)

#Region "Configurations"
#End Region

    ''' <summary>
    ''' Builds the header by appending each column name followed by the separator, then trims the
    ''' last separator. For example, lstColRebuild = {"File","State"} with ";" first gives
    ''' "File;State;" and then "File;State". Exactly one line is written per call, and the writer
    ''' stays open for the caller.
    ''' </summary>
    Public Sub AddColNameInCSV(NameList As String, strFile As IO.StreamWriter, SeparatorCSV As String, Optional oDataSet As DataSet = Nothing)
        ' Accumulates the header text across one or two loops, depending on the case.
        Dim sLine As String = ""

        Try
            ' The incoming name must match one of these case strings exactly. A name with no
            ' matching case falls to Case Else and leaves sLine empty.
            Select Case NameList
                Case "lstResult_ReorderRebuild"
                    For Each colName In Me.lstColRebuild
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_VarMapping"
                    For Each colName In Me.lstColMapping
                        sLine &= colName & SeparatorCSV
                    Next
                ' This case and most of those that follow append the configured preview columns
                ' after their own columns. ReorderRebuild, VarMapping, VarWhereUsed, SysHistory,
                ' SizeOfProject, RightsGroups, RightsUsers and Tasks write only their own list.
                Case "lstResult_AllOperations"
                    For Each colName In Me.lstColAllOp
                        sLine &= colName & SeparatorCSV
                    Next
                    ' The preview column names come from the shared configuration. Changing that
                    ' configuration therefore changes the header of every report that appends it,
                    ' in the same order for each.
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_CheckoutFiles"
                    For Each colName In Me.lstColCheckOut
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_RolledBack"
                    For Each colName In Me.lstColRollBack
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_DuplicateFilesNames"
                    For Each colName In Me.lstColDuplicate
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_DeleteFiles"
                    For Each colName In Me.lstColDelete
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                ' Stops after its own columns, with no preview columns.
                Case "lstResult_VarWhereUsed"
                    For Each colName In Me.lstColVarWhereUsed
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_Revisions"
                    For Each colName In Me.lstColRevisions
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_WasIn"
                    For Each colName In Me.lstColWasIn
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                ' SysHistory through Tasks each write only their own column list.
                Case "lstResult_SysHistory"
                    For Each colName In Me.lstColSysHistory
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_SizeOfProject"
                    For Each colName In Me.lstColSizeOfProject
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_RightsGroups"
                    For Each colName In Me.lstColRightsGroups
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_RightsUsers"
                    For Each colName In Me.lstColRightsUsers
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_Tasks"
                    For Each colName In Me.lstColTasks
                        sLine &= colName & SeparatorCSV
                    Next
                ' Every case from here to OutVault appends the preview columns after its own list.
                Case "lstResult_BomDelete"
                    For Each colName In Me.lstColBomDelete
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_EmptyFolders"
                    For Each colName In Me.lstColEmptyFolders
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_BomLatest"
                    For Each colName In Me.lstColBomLatest
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_CharProhibited"
                    For Each colName In Me.lstColCharProhibited
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_Drw3D"
                    For Each colName In Me.lstColDrw3D
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_3Din3D"
                    For Each colName In Me.lstCol3Din3D
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_BomBadStatus"
                    For Each colName In Me.lstColBomBadStatus
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_VerifyNames"
                    For Each colName In Me.lstColVerifyNames
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_GoToState"
                    For Each colName In Me.lstColGoToState
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_VariableValue"
                    For Each colName In Me.lstColVariableValue
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_DRWwithout3D"
                    For Each colName In Me.lstColDRWwithout3D
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                Case "lstResult_OutVault"
                    For Each colName In Me.lstColOutVault
                        sLine &= colName & SeparatorCSV
                    Next
                    For Each colName In PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview
                        sLine &= colName & SeparatorCSV
                    Next
                ' The custom query has no fixed column list. Its headers are the column names of
                ' the first table in oDataSet, so oDataSet must be passed for this case.
                Case "lstResult_CustomQuery"
                    'création d'un nouvelle cas personnalisé
                    Dim tbl As New DataTable
                    ' If the DataSet holds no tables, the method returns before writing anything
                    ' and the CSV gets no header line. If oDataSet is Nothing, an exception is
                    ' raised instead and the catch block reports it.
                    If oDataSet.Tables.Count = 0 Then Return
                    ' Replaces the new DataTable created just above with the dataset's first
                    ' table.
                    tbl = oDataSet.Tables(0)
                    For Each col As DataColumn In tbl.Columns
                        sLine &= col.ColumnName & SeparatorCSV
                    Next
                ' Unknown list names add no columns, so sLine stays empty.
                Case Else
            End Select
            ' Drops the final character, which is the separator left by the last loop iteration.
            ' If sLine is empty, because the name was unknown or the lists held nothing, Remove
            ' gets index -1 and throws. The catch block then reports the error and no line is
            ' written.
            sLine = sLine.Remove(sLine.Length - 1, 1)
            ' Writes the header with the writer's line terminator; flushing and closing stay with
            ' the caller.
            strFile.WriteLine(sLine)
        Catch ex As Exception
            ' Errors are shown to the user and logged but not rethrown. Control returns to the
            ' caller normally even when no header was written.
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'AddColNameInCSV'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Maps an action keyword such as "Check in" or "ChangeState" to its translated label by
    ''' looking up a fixed message key through Traduction2. Only the eight listed keywords are
    ''' matched. Any other value leaves sReturn unassigned, so the function returns Nothing.
    ''' </summary>
    Private Function TraductActionName(sAction As String) As String
        Dim sReturn As String
        Try
            ' Keywords are compared as whole strings, and their spellings differ in spacing
            ' ("Check in" versus "ChangeState"). The caller must pass them exactly in these forms.
            Select Case sAction
                Case "Check in"
                    ' Each label is fetched by its message key, with the remaining six arguments
                    ' passed as empty strings.
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg074", "", "", "", "", "", "")
                Case "Add"
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg072", "", "", "", "", "", "")
                Case "ChangeState"
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg073", "", "", "", "", "", "")
                Case "Delete"
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg075", "", "", "", "", "", "")
                Case "Move"
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg076", "", "", "", "", "", "")
                Case "Rename"
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg077", "", "", "", "", "", "")
                Case "RollBack"
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg078", "", "", "", "", "", "")
                Case "Task"
                    sReturn = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg079", "", "", "", "", "", "")
            End Select
        Catch ex As Exception
            ' If a lookup throws, the error is shown and logged. sReturn is then left unassigned,
            ' so Nothing is returned just as for an unknown keyword.
            MsgBox(Err.Description)
            myPDMStandard.myCAD_WriteInLog("PDMReport: 'TraductActionName'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
        End Try
        Return sReturn
    End Function

End Class

' Computes serial-number variables on vault files and folders, writes them back, and renames files
' to match their serials. Event handlers either blank a file's serial (ProcessPostAdd) or compute
' it (ProcessSerialNumber). Card buttons recompute serials for a file or a folder. The rename path
' checks the file out, then renames it. The computing methods expand a pipe-delimited format
' through FieldConverter2 and write the result in one of three ways: through an IEdmBatchUpdate2,
' into the card's variable enumerator, or straight into the vault database over OLE DB. The three
' public properties must be assigned before any method runs, because the methods read them without
' setting them.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMReport
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.IO
Imports EPDM.Interop.epdm
Imports EPDM.Interop
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools


Namespace SerialNumber

    ''' <summary>
    ''' Keeps no state beyond the three assigned properties. Public entry points read serial
    ''' definitions from SerialNumber_lst, or from a list passed in, and hand one definition at a
    ''' time to a private worker. Several public methods take a parameter named _rcmConfigManagement
    ''' that shadows the property, so inside those methods the passed holder is read instead.
    ''' </summary>
    Friend Class SerialService
        ''' <summary>
        ''' Vault used for every GetObject and GetFileFromPath call in this class. It is also
        ''' assigned to IEdmUserMgr5, IEdmVariableMgr5 and IEdmVariableMgr7 references, so the
        ''' object must support those interfaces.
        ''' </summary>
        Public Property _riedmGlobalVault As EPDM.Interop.epdm.IEdmVault8
        ''' <summary>
        ''' Helper that supplies logging, translated messages (mcmyCAD.Traduction2), the name
        ''' comparison used to match definitions (mcStrings.CheckEgalityWithJoker) and database
        ''' writes (mcPdm). Most methods call it directly.
        ''' </summary>
        Public Property _myPDMStandard As myPDMStandard2013.Standard
        ''' <summary>
        ''' Configuration holder. SerialNumber_lst is the list of serial definitions, and the
        ''' General_* settings supply the SQL credentials and the log options.
        ''' </summary>
        Public Property _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

#Region "Structure"
        ''' <summary>
        ''' Fixed snapshot of one event data item: the file, its parent folder and the configuration
        ''' name. The event handlers first turn every item into one of these and only then start
        ''' writing, so the writing pass walks a list that no longer depends on the event array.
        ''' </summary>
        Private Class FileAndParent
            Private epdmDmFile As IEdmFile5       ' Fichier managé
            Private epdmDmParentFolder As IEdmFolder5    ' Dossier Managé

            ''' <summary>
            ''' Configuration name copied from the item's mbsStrData1. SetSerialNumber uses it as
            ''' the only configuration when ConfigActiveOnly is set.
            ''' </summary>
            Private eactiveConfiguration As String
            Public Sub New(ByVal vepdmDmFile As IEdmFile5, ByVal vepdmDmParentFolder As IEdmFolder5, _activeConfiguration As String)

                epdmDmFile = vepdmDmFile
                epdmDmParentFolder = vepdmDmParentFolder
                eactiveConfiguration = _activeConfiguration
            End Sub
            Public ReadOnly Property EpdmFile() As IEdmFile5
                Get
                    Return epdmDmFile
                End Get
            End Property
            Public ReadOnly Property ParentFolder() As IEdmFolder5
                Get
                    Return epdmDmParentFolder
                End Get
            End Property

            Public ReadOnly Property ActiveConfiguration() As String
                Get
                    Return eactiveConfiguration
                End Get
            End Property

        End Class
#End Region

#Region "Using for assembly and drawing on EVent Post add"
        ''' <summary>
        ''' Look is SerialNumber is imapir
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsImpair(ByVal value As Integer) As Boolean
            ' Bitwise And with 1 keeps only the lowest bit, which is set for odd values. For
            ' example, 7 And 1 = 1 gives True, 6 And 1 = 0 gives False, and -3 And 1 = 1 gives
            ' True, because the two's-complement form of an odd negative number also ends in 1.
            If value And 1 Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Object connexion SQL
        ''' </summary>
        ''' <returns>OleDbConnection</returns>
        ''' <remarks></remarks>
        Public Function GetSQLConnection() As System.Data.OleDb.OleDbConnection
            ' Builds an OLE DB connection to the vault's database. The server and database names
            ' come from the vault through GetDbServerAndDbName, and the user and password come
            ' from the configuration. The connection is returned open and the caller owns it;
            ' ProcessSerialNumber closes it after its file loop. Any failure is logged and yields
            ' Nothing.
            Dim oConeleDb As New OleDbConnection
            Dim strConn As String = ""
            Dim stDataSource As String = ""
            Dim stInitCatalog As String = ""
            ' When the server and database names cannot be read, strConn stays an empty string, so
            ' Open throws and the Catch returns Nothing after logging.
            If _myPDMStandard.mcPdm.GetDbServerAndDbName(stDataSource, stInitCatalog, _riedmGlobalVault) Then
                strConn = _myPDMStandard.mcPdm.FormatConnexionString(stDataSource, stInitCatalog, _rcmConfigManagement.Configuration.General_UserSQL, _rcmConfigManagement.Configuration.General_SQLPassWord)
            Else
                _myPDMStandard.myCAD_WriteInLog("Erreur dans dans la récuperation du nom du serveur et du nom de la base ePDM", False, Nothing)
            End If
            Dim cmdOle As New OleDbCommand
            Try
                oConeleDb.ConnectionString = strConn
                cmdOle.Connection = oConeleDb
                oConeleDb.Open()
                Return oConeleDb
            Catch ex As Exception
                _myPDMStandard.myCAD_WriteInLog("Erreur dans dans connection au server SQL " & ex.Message, False, Nothing)
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Reset value in serialNumber variable
        ''' </summary>
        ''' <param name="poCmd"></param>
        ''' <param name="ppoData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ProcessPostAdd(ByRef poCmd As EdmCmd, ByRef ppoData As Array) As Boolean
            ' Blanks the serial variable of each added file so that a later run computes it
            ' afresh. For every event item, the first definition whose extension filter accepts
            ' the file gets its update variable set to two spaces in the empty configuration name.
            ' Two spaces trim to "", which is exactly what the computing workers test to decide
            ' that a serial is still missing.
            Try
                ' A missing or empty definition list returns False before the event data is read.
                ' An event array with no items still returns True.
                If _rcmConfigManagement.Configuration.SerialNumber_lst Is Nothing = True Then
                    Return False
                End If
                If _rcmConfigManagement.Configuration.SerialNumber_lst.Count = 0 Then
                    Return False
                End If

                Dim oListSerial As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)
                Dim lLoop1 As Long
                Dim lLoop2 As Long
                ' LBound and UBound on dimension 1 give the first and last index of the event
                ' array. An empty array makes lLoop1 greater than lLoop2, so the whole block is
                ' skipped.
                lLoop1 = LBound(ppoData, 1)
                lLoop2 = UBound(ppoData, 1)

                If lLoop1 <= lLoop2 Then
                    ' Erase and resize result array.
                    Dim poData(0 To lLoop2 - lLoop1 + 1) As EdmCmdData
                    ' This assignment makes poData refer to the event array itself, replacing the
                    ' array dimensioned on the line before. Indexes into poData therefore follow
                    ' the event array's own bounds, lLoop1 to lLoop2.
                    poData = ppoData

                    'list serialNumber to work
                    oListSerial = _rcmConfigManagement.Configuration.SerialNumber_lst

                    Dim oListFileParent As New List(Of FileAndParent)()
                    'Boucle sur les fichiers
                    While lLoop1 <= lLoop2

                        'Managed file attach to the EVent
                        Dim oEdmFile As IEdmFile8 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, poData(lLoop1).mlObjectID2)
                        'Managed parent folder of editable file
                        Dim oParentFolder As IEdmFolder5 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, poData(lLoop1).mlObjectID3)
                        ' This handler reads the file from mlObjectID2 and the folder from
                        ' mlObjectID3. ProcessSerialNumber and GetFileSerialNumber read the file
                        ' from mlObjectID1 and the folder from mlObjectID2, so each handler must
                        ' be attached to an event whose data uses its layout.
                        Dim _activeConfiguration As String = poData(lLoop1).mbsStrData1
                        oListFileParent.Add(New FileAndParent(oEdmFile, oParentFolder, _activeConfiguration))

                        lLoop1 = lLoop1 + 1
                    End While
                    For Each fp As FileAndParent In oListFileParent
                        'Managed file attach to the EVent
                        Dim oEdmFile As IEdmFile8 = fp.EpdmFile
                        'Managed parent folder of editable file
                        Dim oParentFolder As IEdmFolder5 = fp.ParentFolder

                        ' An item whose file reference is Nothing is skipped without touching its
                        ' folder.
                        If oEdmFile IsNot Nothing Then
                            ' The extension is taken from the local path, lower-cased, with its
                            ' dot removed. For example, a path ending in A.SLDASM gives "sldasm".
                            Dim stExtension As String = System.IO.Path.GetExtension(oEdmFile.GetLocalPath(oParentFolder.ID)).ToLower
                            stExtension = stExtension.Replace(".", "")
                            Dim lstConfig As New List(Of String)
                            ' One enumerator, opened with an empty argument, is shared by all
                            ' definitions checked for this file. It is closed once after the
                            ' definition loop.
                            Dim oEnumVar As IEdmEnumeratorVariable5 = oEdmFile.GetEnumeratorVariable("")
                            For Each oserialnumber As TaskConfigData.clSerialNumber In oListSerial

                                ' Contains is a substring test on the lower-cased ListExtention
                                ' text, so with ListExtention "SLDASM;SLDDRW" the extension
                                ' "slddrw" is accepted. A definition with IsCheckedExtention False
                                ' accepts every file. Exit For stops at the first accepted
                                ' definition, so at most one serial variable per file is blanked.
                                If oserialnumber.IsCheckedExtention = False OrElse oserialnumber.ListExtention.ToLower.Contains(stExtension) Then
                                    oEnumVar.SetVar(oserialnumber.stUpdateVarSerial, "", "  ", False)
                                    Exit For
                                End If
                            Next
                            ' The argument of CloseFile is the flush flag. True writes the blank
                            ' value here, whereas the batch-based path closes its enumerators with
                            ' False.
                            oEnumVar.CloseFile(True)
                        End If
                    Next
                End If
                Return True
            Catch ex As Exception
                ' Any exception shows its message, is logged, and returns False. Files handled
                ' before the failure keep their blanked value.
                MessageBox.Show(ex.Message)
                _myPDMStandard.myCAD_WriteInLog("Error in processSerialNumberNew", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Set Seral Number on Drawing And Assembly
        ''' </summary>
        ''' <param name="poCmd"></param>
        ''' <param name="ppoData"></param>
        ''' <param name="blRename"></param>
        ''' <param name="ConfigActiveOnly"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ProcessSerialNumber(ByRef poCmd As EdmCmd, ByRef ppoData As Array, ByVal blRename As Boolean, ByVal ConfigActiveOnly As Boolean) As Boolean
            ' Computes serial numbers for the files of an event. With blRename False, every
            ' definition is considered except those flagged NoStartToCheckin. With blRename True,
            ' only definitions flagged blUpdateRename are used, each is forced to overwrite, and
            ' an SQL connection is opened for files that get no batch. Each file gets its own
            ' batch, committed once after all its definitions. The result is True only if at least
            ' one file's batch was committed with changes.
            Dim blError As Boolean = False
            Dim blCommit As Boolean = False
            Try
                If _rcmConfigManagement.Configuration.SerialNumber_lst Is Nothing = True Then
                    Return False
                End If
                If _rcmConfigManagement.Configuration.SerialNumber_lst.Count = 0 Then
                    Return False
                End If
                Dim loop1 As Long
                Dim loop2 As Long
                loop1 = LBound(ppoData, 1)
                loop2 = UBound(ppoData, 1)

                If loop1 <= loop2 Then
                    ' Erase and resize result array.
                    Dim poData(0 To loop2 - loop1 + 1) As EdmCmdData
                    'Initialize data
                    poData = ppoData
                    'batch pour update des fichier à coué
                    Dim batch As IEdmBatchUpdate2 = Nothing
                    Dim oConneDb As System.Data.OleDb.OleDbConnection = Nothing
                    Dim oListSerial As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)
                    'list serialNumber to work
                    oListSerial = _rcmConfigManagement.Configuration.SerialNumber_lst
                    If blRename Then
                        ' Keeps only definitions with blUpdateRename. If none remain, False is
                        ' returned before any file is touched.
                        oListSerial = oListSerial.FindAll(Function(m1 As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber) m1.blUpdateRename)
                        If oListSerial.Count = 0 Then
                            Return False
                        End If
                        ' A failed connection is only logged; processing continues with oConneDb
                        ' set to Nothing.
                        oConneDb = GetSQLConnection()
                        If oConneDb Is Nothing Then
                            _myPDMStandard.myCAD_WriteInLog("Error in update SerialNumber, enable to connect SQL necessary to update on rename ", False, Nothing)
                        End If
                    End If
                    Dim oListFileParent As New List(Of FileAndParent)()
                    'Boucle sur les fichiers
                    While loop1 <= loop2

                        'Managed file attach to the EVent
                        Dim oEdmFile As IEdmFile8 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, poData(loop1).mlObjectID1)
                        'Managed parent folder of editable file
                        Dim oParentFolder As IEdmFolder5 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, poData(loop1).mlObjectID2)
                        Dim _activeConfiguration As String = poData(loop1).mbsStrData1
                        oListFileParent.Add(New FileAndParent(oEdmFile, oParentFolder, _activeConfiguration))

                        loop1 = loop1 + 1
                    End While
                    For Each fp As FileAndParent In oListFileParent
                        'Managed file attach to the EVent
                        Dim oEdmFile As IEdmFile8 = fp.EpdmFile
                        'Managed parent folder of editable file
                        Dim oParentFolder As IEdmFolder5 = fp.ParentFolder

                        Dim stError As String
                        Dim blFileIsChange As Boolean = False
                        Try

                            If oEdmFile IsNot Nothing Then
                                ' blfileisLock is True only when renaming a file that is not
                                ' checked out; every other file gets a fresh batch. For example, a
                                ' rename on a checked-in file gives IsLocked False, so
                                ' blfileisLock = blRename = True and no batch is created.
                                ' SetSerialNumber then falls back to the SQL connection.
                                Dim blfileisLock As Boolean
                                If oEdmFile.IsLocked Then
                                    blfileisLock = False
                                Else
                                    blfileisLock = blRename
                                End If
                                If blfileisLock = False Then
                                    'Create an batcher for update varviable
                                    batch = poCmd.mpoVault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
                                End If
                                Dim stExtension As String = System.IO.Path.GetExtension(oEdmFile.GetLocalPath(oParentFolder.ID)).ToLower
                                stExtension = stExtension.Replace(".", "")
                                ' Collects the update-variable names already written for this
                                ' file. A later definition whose Format refers to one of them as
                                ' |name| can then force the pending batch to be committed first.
                                Dim rmfileForceNotUpdate As New List(Of String)

                                For Each oserialnumber As TaskConfigData.clSerialNumber In oListSerial
                                    ' Outside rename mode, a definition flagged NoStartToCheckin
                                    ' is skipped entirely. In rename mode the flag is ignored.
                                    If blRename OrElse oserialnumber.NoStartToCheckin = False Then
                                        Dim vareroor As IEdmEnumeratorVariable5
                                        If blfileisLock = False Then
                                            ' If this definition's Format contains |name| for a
                                            ' variable already queued in the open batch, that
                                            ' batch is committed and replaced before the
                                            ' definition is evaluated. For example, definition A
                                            ' writes SN_A and definition B has Format
                                            ' "|SN_A|-|Counter#X|"; the batch holding SN_A is
                                            ' committed before B runs. A definition that reads
                                            ' another's result must therefore come after it in the
                                            ' list. A failed commit is ignored and a new batch is
                                            ' still created.
                                            For Each srtconfNoThel As String In rmfileForceNotUpdate
                                                If oserialnumber.Format.ToLower.Contains("|" & srtconfNoThel.ToLower & "|") Then
                                                    Try
                                                        Dim oError() As EdmBatchError2
                                                        batch.CommitUpdate(oError, Nothing)
                                                        batch = Nothing
                                                    Catch ex As Exception

                                                    End Try
                                                    batch = poCmd.mpoVault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
                                                    Exit For
                                                End If
                                            Next

                                        End If
                                        If oserialnumber.IsCheckedExtention = False OrElse oserialnumber.ListExtention.ToLower.Contains(stExtension) Then

                                            ' blUpdate starts as the definition's
                                            ' blUpdateVarSerial (overwrite an existing value) and
                                            ' is forced to True in rename mode, so a rename always
                                            ' recomputes.
                                            Dim blUpdate As Boolean = oserialnumber.blUpdateVarSerial
                                            If blfileisLock = False OrElse oserialnumber.blUpdateRename Then
                                                If blRename Then
                                                    blUpdate = True
                                                End If
                                                ' A fresh enumerator is opened for each definition
                                                ' and closed without flushing after the call.
                                                ' SetSerialNumber drops it when the current process
                                                ' name does not contain SLDWORKS.
                                                vareroor = oEdmFile.GetEnumeratorVariable("")
                                                If SetSerialNumber(oserialnumber, vareroor, batch, oConneDb, oEdmFile, oParentFolder, False, blUpdate, stError, ConfigActiveOnly:=ConfigActiveOnly, sActiveConfigName:=fp.ActiveConfiguration) = False Then
                                                    ' The log header is written only before the first
                                                    ' failure of this call. If General_CreateLog is set,
                                                    ' a log file named SerialNumber is created at that
                                                    ' moment; later failures only append lines.
                                                    If blError = False Then
                                                        If _rcmConfigManagement.Configuration.General_CreateLog Then
                                                            _myPDMStandard.oLogFile = _myPDMStandard.CreateLogFile("SerialNumber", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)
                                                        End If
                                                        _myPDMStandard.myCAD_WriteInLog("SerialNumber", False, Nothing)
                                                        _myPDMStandard.myCAD_WriteInLog("----------------------------------------------", False, Nothing)
                                                        blError = True
                                                    End If
                                                    _myPDMStandard.myCAD_WriteInLog("Error in update SerialNumber " & oserialnumber.Name & " on file " & oEdmFile.Name & ": " & stError, False, Nothing)
                                                Else
                                                    blFileIsChange = True
                                                    ' On success the file is marked as changed, and the
                                                    ' written variable name is recorded for the
                                                    ' dependency check above.
                                                    rmfileForceNotUpdate.Add(oserialnumber.stUpdateVarSerial)
                                                End If
                                                vareroor.CloseFile(False)
                                            End If
                                        End If
                                    End If
                                Next
                                ' Only files that had a batch are committed, and only if a
                                ' definition succeeded. After the commit, a new enumerator calls
                                ' StoreValuesFromDatabase with the parent folder ID, and blCommit
                                ' records that the call updated at least one file. Any exception
                                ' in this step is swallowed, leaving blCommit unchanged for this
                                ' file.
                                If blfileisLock = False Then
                                    Try
                                        If blFileIsChange = True Then
                                            Dim oError() As EdmBatchError2
                                            batch.CommitUpdate(oError, Nothing)
                                            Dim vareroor As IEdmEnumeratorVariable5 = oEdmFile.GetEnumeratorVariable("")
                                            vareroor.StoreValuesFromDatabase(oParentFolder.ID, True, Nothing)
                                            vareroor.CloseFile(False)
                                            blCommit = True

                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If

                                ' The batch is dropped after each file, so the next file never
                                ' commits updates queued for another.
                                batch = Nothing
                            End If
                        Catch ex As Exception
                            ' An exception for one file is logged, and the loop moves on to the
                            ' next file.
                            _myPDMStandard.myCAD_WriteInLog("Error in update SerialNumber: " & ex.Message, False, Nothing)
                        End Try
                    Next

                    ' The connection is closed only in rename mode, which is the only mode that
                    ' opens it.
                    If blRename Then
                        If oConneDb IsNot Nothing Then
                            oConneDb.Close()
                        End If
                        oConneDb = Nothing
                    End If
                End If
                Return blCommit
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                _myPDMStandard.myCAD_WriteInLog("Error in processSerialNumberNew", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Chooses the configuration strategy for one definition on one file. It lists the file's
        ''' configurations and picks a first configuration. Definitions that keep one value per
        ''' configuration with a new counter per configuration go to SetSerialNumberNumberAllConfig;
        ''' all others go to SetSerialNumberNumberOneConfig. Any exception becomes stError and
        ''' False.
        ''' </summary>
        Private Function SetSerialNumber(ByVal oSerialNumber As TaskConfigData.clSerialNumber, _
                                            ByVal EnumVar As IEdmEnumeratorVariable5, _
                                            ByVal EdmBatchUpdate As IEdmBatchUpdate2, _
                                            ByVal oConnection As OleDbConnection, _
                                            ByVal edmFile As IEdmFile5, _
                                            ByVal edmfolder As IEdmFolder5, _
                                            ByVal blForceNewValueCounter As Boolean, _
                                            ByVal blUpdate As Boolean, _
                                            ByRef stError As String, _
                                            Optional ByRef blFileIsModify As Boolean = False, Optional ConfigActiveOnly As Boolean = False, Optional sActiveConfigName As String = "", Optional CardButton As Boolean = False) As Boolean
            Try
                ' Under some circunstances SerialNumer may fail in solidWorks.
                'to avoid this it it calling in soliWorks we update variable in solidWOrks API and ePDM (case of rename)
                Dim currentProcess As Process = System.Diagnostics.Process.GetCurrentProcess()
                Dim incurrentProcess As Boolean = False
                Try
                    ' If the process name cannot be read, incurrentProcess stays False.
                    incurrentProcess = currentProcess.ProcessName.ToUpper.Contains("SLDWORKS")
                Catch ex As Exception

                End Try
                ' The caller's enumerator is dropped unless the process name contains SLDWORKS or
                ' the call comes from a card button. The workers then open and close their own
                ' enumerator when they need one. incurrentProcess is passed on as blCardSW, which
                ' decides whether values are also written into the enumerator.
                If Not incurrentProcess Then
                    If Not CardButton Then
                        EnumVar = Nothing
                    End If
                End If
                Dim lstConfig As List(Of String) = New List(Of String)
                Dim vconfig As Object = Nothing
                ' The configuration names are copied into lstConfig by walking positions from
                ' GetHeadPosition until IsNull.
                Dim stConfigs As EdmStrLst5 = edmFile.GetConfigurations(vconfig)
                Dim pos As IEdmPos5 = stConfigs.GetHeadPosition()
                While (Not pos.IsNull)
                    lstConfig.Add(stConfigs.GetNext(pos))
                End While
                Dim StFirstConfiguration As String
                ' The first configuration is "@" when present, otherwise the empty name, otherwise
                ' the first listed. For example, {"Default", "@"} gives "@" and {"Default", "Alt"}
                ' gives "Default". A file with no configurations makes Item(0) throw, which
                ' returns False with the exception message.
                If lstConfig.Contains("@") Then
                    StFirstConfiguration = "@"
                ElseIf lstConfig.Contains("") Then
                    StFirstConfiguration = ""
                Else
                    StFirstConfiguration = lstConfig.Item(0)
                End If
                ' Only this combination reaches the all-configuration worker. ConfigActiveOnly
                ' narrows that worker's list to the event's active configuration name; it has no
                ' effect on the one-configuration worker, which always receives the full list.
                If oSerialNumber.sConfigurationOption = TaskConfigData.SerialNumberConfiguration.MultiplevalueOnePerConifig AndAlso oSerialNumber.NewCounterforEachConfiguration Then
                    If ConfigActiveOnly = True Then
                        lstConfig.Clear()
                        lstConfig.Add(sActiveConfigName)
                    End If
                    Return SetSerialNumberNumberAllConfig(oSerialNumber, EnumVar, EdmBatchUpdate, oConnection, edmFile, edmfolder, blForceNewValueCounter, blUpdate, stError, blFileIsModify, StFirstConfiguration, lstConfig, incurrentProcess)
                Else
                    Return SetSerialNumberNumberOneConfig(oSerialNumber, EnumVar, EdmBatchUpdate, oConnection, edmFile, edmfolder, blForceNewValueCounter, blUpdate, stError, blFileIsModify, StFirstConfiguration, lstConfig, incurrentProcess)
                End If


            Catch ex As Exception
                stError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Computes a separate counter and serial for every configuration in lstConfig. A
        ''' configuration is recomputed only when blUpdate is set or its serial is blank. Its
        ''' counter is reused from VarSaveCounter unless that is blank or a new counter is forced;
        ''' in that case the format is evaluated once just to draw a counter, which is saved. The
        ''' format is then evaluated again with that counter pinned, and the result is stored as the
        ''' serial, with EdmBatch_UpdateVarVal on batch writes when blUpdate is set.
        ''' </summary>
        Private Function SetSerialNumberNumberAllConfig(ByVal oSerialNumber As TaskConfigData.clSerialNumber, _
                                           ByVal EnumVar As IEdmEnumeratorVariable5, _
                                           ByVal EdmBatchUpdate As IEdmBatchUpdate2, _
                                           ByVal oConnection As OleDbConnection, _
                                           ByVal edmFile As IEdmFile5, _
                                           ByVal edmfolder As IEdmFolder5, _
                                           ByVal blForceNewValueCounter As Boolean, _
                                           ByVal blUpdate As Boolean, _
                                           ByRef stError As String, _
                                           ByRef blFileIsModify As Boolean, _
                                           ByVal StFirstConfiguration As String, _
                                           ByVal lstConfig As List(Of String), _
                                           ByVal blCardSW As Boolean) As Boolean
            Dim blCloseFile As Boolean
            Try

                Dim stResult As String = ""
                Dim stConfig As String

                Dim value2 As String = oSerialNumber.Format

                Dim updateoption As EdmBatchFlags
                If blUpdate = True Then
                    updateoption = EdmBatchFlags.EdmBatch_UpdateVarVal
                Else
                    updateoption = EdmBatchFlags.EdmBatch_None
                End If
                'Search the rank refer by the serialNumber for incrementation   
                Dim sWithCounterN As String = ""
                Dim idBeforeCounterN As Integer
                ' When the definition has a CounterID, the counter name after "Counter#" in the
                ' format is replaced by it. For example, with Format "P|Counter#Main|" and
                ' CounterID "Shop", IndexOf("Counter#") is 2, plus 8 gives 10, and the next "|" is
                ' at 14. Substring(10, 4) is therefore "Main", and value2 becomes
                ' "P|Counter#Shop|".
                If oSerialNumber.CounterID <> "" Then
                    idBeforeCounterN = oSerialNumber.Format.IndexOf("Counter#") + 8
                    sWithCounterN = oSerialNumber.Format.Substring(idBeforeCounterN, oSerialNumber.Format.IndexOf("|", idBeforeCounterN) - idBeforeCounterN)
                    value2 = oSerialNumber.Format.Replace("Counter#" & sWithCounterN, "Counter#" & oSerialNumber.CounterID)
                End If
                ' The converter is created with an empty configuration name and switched to each
                ' configuration inside the loop. GetDocIFnotValueConfig is turned off for these
                ' per-configuration reads.
                Dim oFieldConverter As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmfolder, "")
                oFieldConverter.GetDocIFnotValueConfig = False
                ' Without an enumerator, one is opened here. blCloseFile ensures that this method
                ' closes only the enumerator it opened itself.
                If EnumVar Is Nothing Then
                    Try
                        EnumVar = edmFile.GetEnumeratorVariable("")
                        'Must be closed
                        blCloseFile = True
                    Catch ex As Exception
                        EnumVar = Nothing
                    End Try
                End If
                For Each s As String In lstConfig

                    stConfig = s
                    oFieldConverter.Configuration = stConfig

                    'Get PDM value of soldserialNumberVariable
                    If blUpdate OrElse oFieldConverter.getFieldValue(oSerialNumber.stUpdateVarSerial, EnumVar).Trim = "" Then
                        'Calculate new Value
                        Dim sWithcounterV As String
                        sWithcounterV = oFieldConverter.getFieldValue(oSerialNumber.VarSaveCounter, EnumVar).Trim
                        'Not necessary to increment variablecounter for each config
                        If String.IsNullOrEmpty(sWithcounterV) = True Or blForceNewValueCounter = True Then

                            oFieldConverter.ForceValueCounter = False
                            oFieldConverter.ValueCounter = ""
                            stResult = Regex.Replace(value2, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVar, False))
                            'Read value Counter
                            sWithcounterV = oFieldConverter.ValueCounter
                            If EdmBatchUpdate IsNot Nothing Then
                                EdmBatchUpdate.SetVar(edmFile.ID, oSerialNumber.VarSaveCounterID, sWithcounterV, stConfig, updateoption)
                                If blCardSW = True Then
                                    EnumVar.SetVar(oSerialNumber.stUpdateVarSerial, stConfig, sWithcounterV, True)
                                End If
                            Else
                                If oConnection IsNot Nothing Then
                                    _myPDMStandard.mcPdm.SetVariableValueWithConfig(oConnection, oSerialNumber.VarSaveCounterID, CStr(edmFile.CurrentVersion), sWithcounterV, stConfig, edmFile.ID)
                                End If
                            End If
                        End If
                        'calculat SerialNumber
                        oFieldConverter.NameCounterVariable = oSerialNumber.VarSaveCounter
                        ' The second evaluation pins the counter, so the serial uses the value
                        ' just saved, or the one already stored, instead of drawing another.
                        oFieldConverter.ForceValueCounter = True
                        oFieldConverter.ValueCounter = sWithcounterV
                        stResult = Regex.Replace(value2, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVar, False))


                        ' Batch writes use the variable ID and this configuration's name. Without
                        ' a batch, SQL is used; with neither a batch nor a connection the value is
                        ' not stored.
                        If EdmBatchUpdate IsNot Nothing Then
                            EdmBatchUpdate.SetVar(edmFile.ID, oSerialNumber.VarSerialNumberID, stResult, stConfig, updateoption)
                            If blCardSW = True Then
                                EnumVar.SetVar(oSerialNumber.stUpdateVarSerial, stConfig, stResult, True)
                            End If
                        Else
                            If oConnection IsNot Nothing Then
                                _myPDMStandard.mcPdm.SetVariableValueWithConfig(oConnection, oSerialNumber.VarSerialNumberID, CStr(edmFile.CurrentVersion), stResult, stConfig, edmFile.ID)
                            End If
                        End If

                    End If

                Next

                oFieldConverter = Nothing


                If blCloseFile = True Then
                    EnumVar.CloseFile(False)
                    EnumVar = Nothing
                End If
                ' blFileIsModify is set to True even when no configuration needed a new serial.
                blFileIsModify = True
                Return True
            Catch ex As Exception
                stError = ex.Message
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Computes one counter for the file. From it, it builds either one serial shared by all
        ''' configurations or, for MultiplevalueOnePerConifig, one serial per configuration. The
        ''' first configuration is evaluated first; its counter, stResult, then pins the evaluation
        ''' of every other configuration. A definition excluded by its filter variable, or one whose
        ''' serial exists and need not be recomputed, returns True with blFileIsModify False.
        ''' </summary>
        Private Function SetSerialNumberNumberOneConfig(ByVal oSerialNumber As TaskConfigData.clSerialNumber, _
                                           ByVal EnumVar As IEdmEnumeratorVariable5, _
                                           ByVal EdmBatchUpdate As IEdmBatchUpdate2, _
                                           ByVal oConnection As OleDbConnection, _
                                           ByVal edmFile As IEdmFile5, _
                                           ByVal edmfolder As IEdmFolder5, _
                                           ByVal blForceNewValueCounter As Boolean, _
                                           ByVal blUpdate As Boolean, _
                                           ByRef stError As String, _
                                           ByRef blFileIsModify As Boolean, _
                                           ByVal StFirstConfiguration As String, _
                                           ByVal lstConfig As List(Of String), _
                                           ByVal blCardSW As Boolean) As Boolean
            Dim blCloseFile As Boolean
            Try

                Dim stResult As String
                Dim value As String = ""
                Dim stConfig As String

                Dim value2 As String = oSerialNumber.Format


                Dim updateoption As EdmBatchFlags
                If blUpdate = True Then
                    updateoption = EdmBatchFlags.EdmBatch_UpdateVarVal
                Else
                    updateoption = EdmBatchFlags.EdmBatch_None
                End If
                'Search the rank refer by the serialNumber for incrementation   
                Dim sWithCounterN As String = ""
                Dim idBeforeCounterN As Integer
                If oSerialNumber.CounterID <> "" Then
                    idBeforeCounterN = oSerialNumber.Format.IndexOf("Counter#") + 8
                    sWithCounterN = oSerialNumber.Format.Substring(idBeforeCounterN, oSerialNumber.Format.IndexOf("|", idBeforeCounterN) - idBeforeCounterN)
                    value2 = oSerialNumber.Format.Replace("Counter#" & sWithCounterN, "Counter#" & oSerialNumber.CounterID)
                End If
                'Filtre variable sur config
                If oSerialNumber.sConfigurationOption = TaskConfigData.SerialNumberConfiguration.CommonValueAllConfig Then
                    ' For CommonValueAllConfig, the definition's Configuration is compared with
                    ' each configuration name through CheckEgalityWithJoker, both lower-cased. The
                    ' first match replaces the first configuration; with no match, the earlier
                    ' choice stands.
                    Dim s As String = lstConfig.Find(Function(m1) _myPDMStandard.mcStrings.CheckEgalityWithJoker(m1.ToLower, oSerialNumber.Configuration.ToLower, False))
                    If s IsNot Nothing Then
                        StFirstConfiguration = s
                    End If
                End If
                ' Set new value in the serialNumber for the first configuration
                ' Search if a variable is equal to a value

                Dim oFieldConverter As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmfolder, StFirstConfiguration)

                ' A definition with blFilterVar applies only when the value of FilterVarName
                ' matches FilterVarValue. Otherwise it returns True with blFileIsModify False, so
                ' the caller treats the file as skipped, not failed.
                If oSerialNumber.blFilterVar Then
                    Dim stTest As String = oFieldConverter.getFieldValue(oSerialNumber.FilterVarName, EnumVar)
                    If _myPDMStandard.mcStrings.CheckEgalityWithJoker(stTest, oSerialNumber.FilterVarValue, False) = False Then
                        ' If the variable doesn't agree SerialNumber. Alreeady yet SerialNUmber not update
                        blFileIsModify = False
                        Return True
                    End If
                End If
                ' With a forced new counter the converter gets no counter variable name; otherwise
                ' it gets VarSaveCounter.
                If blForceNewValueCounter Then
                    oFieldConverter.NameCounterVariable = ""

                Else
                    oFieldConverter.NameCounterVariable = oSerialNumber.VarSaveCounter
                End If

                stResult = ""
                ' AndAlso reads the existing serial only when blUpdate is False. An existing
                ' serial ends the work for shared-value definitions. For per-configuration
                ' definitions the format is still evaluated to obtain the counter for the other
                ' configurations, but nothing is written for the first configuration.
                If blUpdate = False AndAlso oFieldConverter.getFieldValue(oSerialNumber.stUpdateVarSerial, EnumVar).Trim <> "" Then
                    'SerialNumer already calculated. Other configuration has computed the value.

                    If oSerialNumber.sConfigurationOption <> TaskConfigData.SerialNumberConfiguration.MultiplevalueOnePerConifig Then
                        blFileIsModify = False
                        Return True
                    End If
                    'Calculat new value.
                    value = Regex.Replace(value2, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVar, False))
                    stResult = oFieldConverter.ValueCounter
                Else
                    'Calculat new value.
                    value = Regex.Replace(value2, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVar, False))
                    stResult = oFieldConverter.ValueCounter
                    ' The counter is saved only when the definition names a counter variable and
                    ' either a new counter is forced or none is stored yet. Through a batch it is
                    ' written once, with an empty configuration name and the flag value raised by
                    ' 1. Through SQL it is written for each configuration in turn.
                    If oSerialNumber.VarSaveCounter <> "" Then
                        If blForceNewValueCounter OrElse oFieldConverter.getFieldValue(oSerialNumber.VarSaveCounter, EnumVar).Trim = "" Then
                            If EdmBatchUpdate IsNot Nothing Then
                                EdmBatchUpdate.SetVar(edmFile.ID, oSerialNumber.VarSaveCounterID, stResult, "", 1 + CInt(updateoption))
                                ' With blCardSW, the same counter is also written into the
                                ' caller's enumerator for every configuration.
                                If blCardSW Then
                                    For Each s As String In lstConfig
                                        EnumVar.SetVar(oSerialNumber.VarSaveCounter, s, stResult, False)
                                    Next
                                End If
                            Else
                                If oConnection IsNot Nothing Then
                                    For Each s As String In lstConfig
                                        'in case of calculate on new version   
                                        _myPDMStandard.mcPdm.SetVariableValueWithConfig(oConnection, oSerialNumber.VarSaveCounterID, CStr(edmFile.CurrentVersion), stResult, s, edmFile.ID)
                                    Next
                                End If
                            End If
                        End If
                    End If


                    ' Per-configuration definitions store the first configuration's serial here
                    ' and the others in the loop below. Shared-value definitions store the same
                    ' serial for every configuration.
                    If oSerialNumber.sConfigurationOption = TaskConfigData.SerialNumberConfiguration.MultiplevalueOnePerConifig Then
                        If EdmBatchUpdate IsNot Nothing Then
                            EdmBatchUpdate.SetVar(edmFile.ID, oSerialNumber.VarSerialNumberID, value, StFirstConfiguration, updateoption)
                            If blCardSW Then
                                For Each s As String In lstConfig
                                    EnumVar.SetVar(oSerialNumber.stUpdateVarSerial, s, value, False)
                                Next
                            End If
                        Else
                            If oConnection IsNot Nothing Then
                                _myPDMStandard.mcPdm.SetVariableValueWithConfig(oConnection, oSerialNumber.VarSerialNumberID, CStr(edmFile.CurrentVersion), value, StFirstConfiguration, edmFile.ID)
                            End If
                        End If
                    Else
                        If EdmBatchUpdate IsNot Nothing Then

                            EdmBatchUpdate.SetVar(edmFile.ID, oSerialNumber.VarSerialNumberID, value, "", 1 + CInt(updateoption))
                            If blCardSW Then
                                For Each s As String In lstConfig
                                    EnumVar.SetVar(oSerialNumber.stUpdateVarSerial, s, value, True)
                                Next
                            End If
                        Else
                            If oConnection IsNot Nothing Then
                                For Each s As String In lstConfig
                                    _myPDMStandard.mcPdm.SetVariableValueWithConfig(oConnection, oSerialNumber.VarSerialNumberID, CStr(edmFile.CurrentVersion), value, s, edmFile.ID)
                                Next
                            End If
                        End If
                    End If
                End If


                ' A missing enumerator is opened here and closed at the end, as in the
                ' all-configuration worker.
                If EnumVar Is Nothing Then
                    Try
                        EnumVar = edmFile.GetEnumeratorVariable("")
                        blCloseFile = True
                    Catch ex As Exception
                        EnumVar = Nothing
                    End Try
                End If
                ' Every configuration other than the first gets its own converter with
                ' ValueCounter set to stResult and ForceValueCounter on. All configurations
                ' therefore share one counter, while the rest of the format is evaluated per
                ' configuration. For example, with stResult "42" and configurations {"@", "A",
                ' "B"}, where "@" is first, only A and B are evaluated here, each with 42 as the
                ' counter.
                If oSerialNumber.sConfigurationOption = TaskConfigData.SerialNumberConfiguration.MultiplevalueOnePerConifig Then
                    'Avoi again for each config
                    For Each s As String In lstConfig

                        stConfig = s

                        If (stConfig <> StFirstConfiguration) Then
                            If blUpdate OrElse oFieldConverter.getFieldValue(oSerialNumber.stUpdateVarSerial, EnumVar).Trim = "" Then
                                Dim oFieldConverterConfig As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmfolder, stConfig)
                                oFieldConverterConfig.NameCounterVariable = oSerialNumber.VarSaveCounter
                                oFieldConverterConfig.ForceValueCounter = True
                                oFieldConverterConfig.ValueCounter = stResult

                                value = Regex.Replace(value2, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverterConfig.matchEvaluatorFunction2(m1, EnumVar, False))

                                oFieldConverterConfig = Nothing

                                If EdmBatchUpdate IsNot Nothing Then
                                    EdmBatchUpdate.SetVar(edmFile.ID, oSerialNumber.VarSerialNumberID, value, stConfig, updateoption)
                                    If blCardSW Then
                                        EnumVar.SetVar(oSerialNumber.stUpdateVarSerial, stConfig, value, True)
                                    End If
                                Else
                                    If oConnection IsNot Nothing Then
                                        _myPDMStandard.mcPdm.SetVariableValueWithConfig(oConnection, oSerialNumber.VarSerialNumberID, CStr(edmFile.CurrentVersion), value, stConfig, edmFile.ID)
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                If blCloseFile = True Then
                    EnumVar.CloseFile(False)
                    EnumVar = Nothing
                End If
                blFileIsModify = True
                Return True
            Catch ex As Exception
                stError = ex.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Folder counterpart of the one-configuration worker, used by ReloadFolderSerialNumber. A
        ''' folder-bound converter evaluates the format, and the counter and serial are written
        ''' straight into the supplied enumerator with an empty configuration name, so EnumVar must
        ''' not be Nothing. There is no batch or SQL path; the caller flushes the enumerator
        ''' afterwards.
        ''' </summary>
        Private Function SetFolderSerialNumber(ByVal oSerialNumber As TaskConfigData.clSerialNumber, _
                                            ByVal EnumVar As IEdmEnumeratorVariable5, _
                                            ByVal edmfolder As IEdmFolder5, _
                                            ByVal blForceNewValueCounter As Boolean, _
                                            ByVal blUpdate As Boolean, _
                                            ByRef stError As String, _
                                            Optional ByRef blFileIsModify As Boolean = False) As Boolean
            Try

                Dim stResult As String
                Dim value As String = ""


                Dim value2 As String = oSerialNumber.Format
                'Search the rank refer by the serialNumber for incrementation   
                Dim currentProcess As Process = System.Diagnostics.Process.GetCurrentProcess()
                Try
                    Dim incurrentProcess As Boolean = currentProcess.ProcessName.ToUpper.Contains("SLDWORKS")
                Catch ex As Exception

                End Try

                Dim sWithCounterN As String = ""
                Dim idBeforeCounterN As Integer
                ' The counter name found after "Counter#" is replaced by CounterID in the format
                ' text; here the replaced text is the name alone, without the "Counter#" prefix.
                If oSerialNumber.CounterID <> "" Then
                    idBeforeCounterN = oSerialNumber.Format.IndexOf("Counter#") + 8
                    sWithCounterN = oSerialNumber.Format.Substring(idBeforeCounterN, oSerialNumber.Format.IndexOf("|", idBeforeCounterN) - idBeforeCounterN)
                    value2 = oSerialNumber.Format.Replace(sWithCounterN, oSerialNumber.CounterID)
                End If

                Dim oFieldConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2
                ' Without a folder, the converter is built from the vault with the folder object
                ' type; otherwise it is bound to the given folder.
                If edmfolder Is Nothing Then
                    oFieldConverter = New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(_riedmGlobalVault, Talsaro.ePDMCore.Library.FieldConverter2.enmTypeObject.Folder)
                Else
                    oFieldConverter = New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmfolder)
                End If

                If oSerialNumber.blFilterVar Then
                    Dim stTest As String = oFieldConverter.getFieldValue(oSerialNumber.FilterVarName, EnumVar)
                    If _myPDMStandard.mcStrings.CheckEgalityWithJoker(stTest, oSerialNumber.FilterVarValue, False) = False Then
                        blFileIsModify = False
                        Return True
                    End If
                End If
                If blForceNewValueCounter Then
                    oFieldConverter.NameCounterVariable = ""

                Else
                    oFieldConverter.NameCounterVariable = oSerialNumber.VarSaveCounter
                End If

                stResult = ""
                ' An existing serial without blUpdate ends the work for shared-value definitions.
                ' ReloadFolderSerialNumber always passes blUpdate True, so calls from there always
                ' recompute.
                If blUpdate = False AndAlso oFieldConverter.getFieldValue(oSerialNumber.stUpdateVarSerial, EnumVar).Trim <> "" Then
                    'SerialNumer already calculated. Other configuration has computed the value.

                    If oSerialNumber.sConfigurationOption <> TaskConfigData.SerialNumberConfiguration.MultiplevalueOnePerConifig Then
                        blFileIsModify = False
                        Return True
                    End If

                    'Calculat new value.
                    value = Regex.Replace(value2, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVar, False))
                    stResult = oFieldConverter.ValueCounter
                Else
                    'Calculat new value.
                    value = Regex.Replace(value2, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVar, False))
                    stResult = oFieldConverter.ValueCounter
                End If

                ' The counter and serial writes sit outside the branch above, so a
                ' per-configuration definition with an existing serial is written as well.
                If oSerialNumber.VarSaveCounter <> "" Then
                    If blForceNewValueCounter OrElse oFieldConverter.getFieldValue(oSerialNumber.VarSaveCounter, EnumVar).Trim = "" Then
                        EnumVar.SetVar(oSerialNumber.VarSaveCounter, "", stResult, False)
                    End If
                End If
                EnumVar.SetVar(oSerialNumber.stUpdateVarSerial, "", value, False)

                blFileIsModify = True
                Return True
            Catch ex As Exception
                stError = ex.Message
                Return False
            End Try

        End Function
#End Region

#Region "Using For renaming window"
        ''' <summary>
        ''' Opens the rename dialog once per definition in clSerial, in list order. Each modal
        ''' dialog closes before the next one opens. The dialog receives the event data, the
        ''' command's vault, the helper and the passed configuration holder. If General_CreateLog is
        ''' set, a log named SerialNumber_Rename is created first. Any exception is logged and
        ''' rethrown wrapped, so the caller must handle it; otherwise the result is True.
        ''' </summary>
        Public Function WorkSerialNumberRename(ByVal vPpoData As Array,
                                            ByRef _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData),
                                            poCmd As EdmCmd,
                                            ByVal clSerial As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber), blRenameChild As Boolean) As Boolean
            Try
                If _rcmConfigManagement.Configuration.General_CreateLog Then
                    _myPDMStandard.CreateLogFile("SerialNumber_Rename", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)
                End If

                Dim oVault As IEdmVault9 = poCmd.mpoVault
                For Each fi As TaskConfigData.clSerialNumber In clSerial

                    Dim _formSTR As New swffRename(fi, vPpoData, oVault, _myPDMStandard, _rcmConfigManagement, blRenameChild)
                    ' The form's texts are translated before the dialog is shown.
                    _myPDMStandard.mcmyCAD.TraductionsForm(_formSTR, _formSTR, Nothing)
                    _formSTR.ShowDialog()
                    _formSTR.Dispose()
                    _formSTR = Nothing

                Next

                Return True
            Catch ex As Exception
                _myPDMStandard.myCAD_WriteInLog("error in WorkSerialNumberRename", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Throw New Exception("error in WorkSerialNumberRename", ex)
            End Try
        End Function

        ''' <summary>
        ''' Write the value of a variable for one configuration directly in the vault database
        ''' </summary>
        ''' <returns>True if the value is written</returns>
        ''' <remarks></remarks>
        Public Function SetVariableValueWithConfig(ByVal _Connection As OleDbConnection, ByVal iVariableID As Integer, ByVal Revision As String, ByVal VarValue As String, ByVal sConfiguration As String, ByVal iFileID As Integer) As Boolean
            Dim strQuery As String
            Dim oReader As OleDbDataReader = Nothing
            Dim iConfigurationID As Integer
            Try
                Dim stValueCache As String
                ' valuecache receives a shortened copy of long values. A 70-character value keeps
                ' its first 63 characters, while a value of exactly 64 characters is stored whole.
                If VarValue.Length > 64 Then
                    stValueCache = VarValue.Substring(0, 63)
                Else
                    stValueCache = VarValue
                End If
                ' The configuration ID is looked up by name. Then variablevalue is searched for a
                ' row matching this document, configuration, variable and revision. A matching row
                ' is updated; otherwise a new row is inserted. Every failure returns False without
                ' logging.
                strQuery = "select [ConfigurationID] from DocumentConfiguration"
                strQuery = strQuery & " where ConfigurationName = ?"
                Dim cmdConfig As OleDbCommand = _Connection.CreateCommand()
                cmdConfig.CommandText = strQuery
                cmdConfig.Parameters.AddWithValue("ConfigurationName", sConfiguration)
                oReader = cmdConfig.ExecuteReader()
                ' A configuration name with no row leaves iConfigurationID at 0, and that 0 is
                ' used in both the search and the save.
                If oReader IsNot Nothing AndAlso oReader.HasRows AndAlso oReader.Read() Then
                    iConfigurationID = CInt(oReader.GetValue(0))
                End If
                strQuery = "select valuetext from variablevalue"
                strQuery = strQuery & " where documentid = ?"
                strQuery = strQuery & " and Configurationid = ?"
                strQuery = strQuery & " and variableID = ?"
                strQuery = strQuery & " and revisionno = ?"
                Dim cmdValue As OleDbCommand = _Connection.CreateCommand()
                cmdValue.CommandText = strQuery
                ' OLE DB binds ? placeholders by position, not by name. The AddWithValue calls
                ' must follow the order of the ? marks in the query, and the names passed are only
                ' labels.
                cmdValue.Parameters.AddWithValue("documentid", iFileID)
                cmdValue.Parameters.AddWithValue("Configurationid", iConfigurationID)
                cmdValue.Parameters.AddWithValue("variableID", iVariableID)
                cmdValue.Parameters.AddWithValue("revisionno", Revision)
                oReader = cmdValue.ExecuteReader()
                ' HasRows decides between update and insert. The reader is then closed before the
                ' save command runs on the same connection.
                Dim blValueExists As Boolean = oReader.HasRows
                If blValueExists Then
                    strQuery = "Update variablevalue set valuetext=?, valuecache=?"
                    strQuery = strQuery & " where documentid = ?"
                    strQuery = strQuery & " and Configurationid = ?"
                    strQuery = strQuery & " and variableID = ?"
                    strQuery = strQuery & " and revisionno = ?"
                Else
                    strQuery = "insert into variablevalue"
                    strQuery &= " (variableID, documentid, projectid, revisionno,configurationid, valuetext,"
                    strQuery &= " valueint, valuefloat, valuedate, valuecache, Islongtext)"
                    strQuery &= " values"
                    ' The insert fills projectid with a fixed literal, valueint, valuefloat and
                    ' valuedate with null, and Islongtext with 0. Only the six ? values come from
                    ' the parameters below.
                    strQuery = strQuery & " (?,?,"
                    strQuery = strQuery & "2,?,"
                    strQuery = strQuery & "?,?,"
                    strQuery = strQuery & "null,null,null,?,0)"
                End If
                oReader.Close()
                Dim cmdSave As New OleDbCommand(strQuery, _Connection)
                If blValueExists Then
                    cmdSave.Parameters.AddWithValue("valuetext", VarValue)
                    cmdSave.Parameters.AddWithValue("valuecache", stValueCache)
                    cmdSave.Parameters.AddWithValue("documentid", iFileID)
                    cmdSave.Parameters.AddWithValue("Configurationid", iConfigurationID)
                    cmdSave.Parameters.AddWithValue("variableID", iVariableID)
                    cmdSave.Parameters.AddWithValue("revisionno", Revision)
                Else
                    ' For the insert, the parameter order matches the column list: variableID,
                    ' documentid, revisionno, configurationid, valuetext, valuecache.
                    cmdSave.Parameters.AddWithValue("variableID", iVariableID)
                    cmdSave.Parameters.AddWithValue("documentid", iFileID)
                    cmdSave.Parameters.AddWithValue("revisionno", Revision)
                    cmdSave.Parameters.AddWithValue("configurationid", iConfigurationID)
                    cmdSave.Parameters.AddWithValue("valuetext", VarValue)
                    cmdSave.Parameters.AddWithValue("valuecache", stValueCache)
                End If
                cmdSave.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "Rename-Using in renaming Window- and routine Update Files use RenameFilePDM"
        ''' <summary>
        '''  return object Ieddmfile if file not managed /// return Nothing 
        ''' </summary>
        ''' <param name="ppoData"></param>
        ''' <param name="NameSerial"></param>
        ''' <returns>Ieddmfile if file not managed /// return Nothing if file managed by other and enable to take it </returns>
        ''' <remarks></remarks>
        Public Function GetFileSerialNumber(ByRef ppoData As Array, ByVal NameSerial As String) As IEdmFile5
            ' Returns the event's first file when a serial rename may proceed, and Nothing
            ' otherwise. The file comes from mlObjectID1 and the folder from mlObjectID2 of
            ' ppoData(0), so the array must have an element at index 0. A checked-in file is
            ' returned as is when every counter and serial variable of the matching definitions is
            ' free. Otherwise the user is asked whether to check the file out. A file that is
            ' already locked goes straight to CheckOutFile.
            Try


                Dim ofile As IEdmFile5 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
                Dim ofolder As IEdmFolder5 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)

                Dim oIedmuser2 As IEdmUserMgr5 = _riedmGlobalVault
                Dim stErr As String = ""
                Dim variablemanager As IEdmVariableMgr7 = _riedmGlobalVault
                Dim allVariableIsFree As Boolean = True
                If ofile.IsLocked = False Then

                    ' In this case it is need to check out. all serial numbers is set free
                    For Each oItemcm As TaskConfigData.clSerialNumber In _rcmConfigManagement.Configuration.SerialNumber_lst.FindAll(Function(m1 As TaskConfigData.clSerialNumber) _myPDMStandard.mcStrings.CheckEgalityWithJoker(m1.Name, NameSerial, False))
                        Dim variable1 As IEdmVariable5 = variablemanager.GetVariable(oItemcm.VarSaveCounter)
                        Dim variable2 As IEdmVariable5 = variablemanager.GetVariable(oItemcm.stUpdateVarSerial)
                        If variable1 IsNot Nothing Then
                            If _myPDMStandard.mcPdm.isFreeVariable(variable1) = False Then
                                allVariableIsFree = False
                                Exit For
                            End If
                        End If
                        If variable2 IsNot Nothing Then
                            If _myPDMStandard.mcPdm.isFreeVariable(variable2) = False Then
                                allVariableIsFree = False
                                Exit For
                            End If
                        End If
                    Next
                    If allVariableIsFree Then
                        Return ofile
                    Else
                        ' When the process name contains sldworks, no checkout is offered; the
                        ' user is only warned and Nothing is returned.
                        If Process.GetCurrentProcess.ProcessName.ToLower.Contains("sldworks") Then
                            MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg061-1", "", "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return Nothing
                        End If

                        If MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg061", "", "", "", "", "", ""), "SerialNumber", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ' CheckOutFile receives the logged-in user's ID. On failure, its error
                            ' text is shown and Nothing is returned.
                            If _myPDMStandard.mcPdm.CheckOutFile(New ePDMFile(_riedmGlobalVault, ofile, ofolder), oIedmuser2.GetLoggedInUser.ID, stErr, True) Then
                                Return ofile
                            Else
                                MessageBox.Show(stErr, "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return Nothing
                            End If

                        Else
                            Return Nothing
                        End If
                    End If
                Else
                    If _myPDMStandard.mcPdm.CheckOutFile(New ePDMFile(_riedmGlobalVault, ofile, ofolder), oIedmuser2.GetLoggedInUser.ID, stErr, True) Then
                        Return ofile
                    Else
                        MessageBox.Show(stErr, "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                End If

            Catch ex As Exception
                _myPDMStandard.myCAD_WriteInLog("Error in GetFileSerialNumber", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Set new Name in one file and return new name. Return nothing if not update
        ''' </summary>
        ''' <param name="edmFile"></param>
        ''' <param name="edmParentFolder"></param>
        ''' <param name="oSerialNumber"></param>
        ''' <param name="oConnection"></param>
        ''' <param name="myReportError"></param>
        ''' <param name="myReportOk"></param>
        ''' <param name="myReporFilter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RenameFilePDM(ByVal edmFile As IEdmFile8, _
                                        ByVal edmParentFolder As IEdmFolder5, _
                                        ByVal oSerialNumber As TaskConfigData.clSerialNumber, _
                                        ByVal oConnection As OleDbConnection, _
                                        ByVal myReportError As MyReportGroup, _
                                        ByVal myReportOk As MyReportGroup, _
                                        ByVal myReporFilter As MyReportGroup) As Boolean
            ' Renames one file after its serial and reports the outcome to one of three groups:
            ' filtered (by extension or filter variable), error, or ok. For drawings with
            ' RenameDrawSameSerial, the serial comes from the 3D model. With blForceUpdate it
            ' comes from a fresh SQL recomputation; otherwise it is the value already stored.
            ' Returns False when the file is skipped, the serial cannot be obtained, or an
            ' exception occurs. Once a serial is available the result is True, and a failed rename
            ' only adds an entry to the error group.
            Dim stError As String
            Dim lstConfig As List(Of String) = New List(Of String)
            ' Configurations are read for the current version, passed as the version argument of
            ' GetConfigurations.
            Dim vconfig As Object = edmFile.CurrentVersion
            Dim stConfigs As EdmStrLst5 = edmFile.GetConfigurations(vconfig)
            Dim pos As IEdmPos5 = stConfigs.GetHeadPosition()
            Dim StFirstConfiguration As String
            Dim value As Object = Nothing
            'Get V of conifiguration only one time
            Dim value2 As String = ""
            Dim stnewSerialnumberFromDWG As String = ""
            ' The extension test runs before the Try. The extension is looked for in the
            ' lower-cased ListExtention text, and a rejected file goes to the filter report, not
            ' the error report.
            If oSerialNumber.IsCheckedExtention Then
                Dim stExtension As String = System.IO.Path.GetExtension(edmFile.GetLocalPath(edmParentFolder.ID)).ToLower
                stExtension = stExtension.Replace(".", "")
                If oSerialNumber.ListExtention.ToLower.Contains(stExtension) = False Then

                    myReporFilter.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg023", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg060-1", oSerialNumber.stUpdateVarSerial, "", "", "", "", ""), 0, 0)
                    Return False


                End If
            End If
            Try
                'Test if file is locked. Because file would be may be unlock before used in solidworks
                If edmFile.IsLocked Then
                    myReportError.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg023", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066-1", oSerialNumber.stUpdateVarSerial, "", "", "", "", ""), 0, 0)
                    Return False
                End If
                While (Not pos.IsNull)
                    lstConfig.Add(stConfigs.GetNext(pos))
                End While
                If lstConfig.Contains("@") Then
                    StFirstConfiguration = "@"
                ElseIf lstConfig.Contains("") Then
                    StFirstConfiguration = ""
                Else
                    StFirstConfiguration = lstConfig.Item(0)
                End If
                'Value for save in the counter variable of version in edpm
                If oSerialNumber.sConfigurationOption = TaskConfigData.SerialNumberConfiguration.CommonValueAllConfig Then
                    ' value2 is the configuration from which the filter and serial variables are
                    ' read. For CommonValueAllConfig it is the configuration matching the
                    ' definition's Configuration; otherwise it is the first configuration. Any
                    ' failure during matching falls back to the first configuration.
                    Try
                        Dim s As String = lstConfig.Find(Function(m1) _myPDMStandard.mcStrings.CheckEgalityWithJoker(m1.ToLower, oSerialNumber.Configuration.ToLower, False))
                        If s Is Nothing Then
                            value2 = StFirstConfiguration
                        Else
                            value2 = s
                        End If
                    Catch ex As Exception
                        value2 = StFirstConfiguration
                    End Try
                Else
                    value2 = StFirstConfiguration
                End If
                Dim pathDirectory As String = edmFile.GetLocalPath(edmParentFolder.ID)
                Dim oldFilename As String = edmFile.Name
                Dim vareroor As IEdmEnumeratorVariable8 = Nothing
                vareroor = edmFile.GetEnumeratorVariable("")
                If oSerialNumber.blFilterVar Then
                    ' GetVar fills value for the configuration value2 and returns whether it
                    ' succeeded. When the filter variable cannot be read, the filter does not
                    ' exclude the file.
                    If vareroor.GetVar(oSerialNumber.FilterVarName, value2, value) Then

                        Dim stTest As String = CStr(value)
                        If _myPDMStandard.mcStrings.CheckEgalityWithJoker(stTest, oSerialNumber.FilterVarValue, False) = False Then
                            ' If the variable doesn't agree SerialNumber. Alreeady yet SerialNUmber not update
                            myReporFilter.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg023", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg060-2", oSerialNumber.stUpdateVarSerial, "", "", "", "", ""), 0, 0)
                            Return False


                        End If
                    End If
                End If

                ' For a drawing (lower-cased extension .slddrw) with RenameDrawSameSerial, the new
                ' name comes from GetValueSerial3D, not from the drawing's own variable. If that
                ' returns Nothing, an error is reported.
                If oSerialNumber.RenameDrawSameSerial AndAlso IO.Path.GetExtension(oldFilename.ToLower) = ".slddrw" Then
                    stnewSerialnumberFromDWG = _myPDMStandard.mcPdm.GetValueSerial3D(edmFile, edmParentFolder, oSerialNumber.stUpdateVarSerial, value2)
                    If stnewSerialnumberFromDWG Is Nothing Then
                        myReportError.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066-3", oSerialNumber.stUpdateVarSerial, "", "", "", "", ""), 0, 0)
                        Return False
                    End If
                Else

                    ' blForceUpdate recomputes and writes the serial through SQL before renaming,
                    ' which needs the connection. SetSerialNumberSQL reports its own errors, so an
                    ' empty result here only returns False.
                    If oSerialNumber.blForceUpdate Then
                        'we must recalculate saved counter and set new serial number
                        If oConnection Is Nothing Then
                            myReportError.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066-2", "", "", "", "", "", ""), 0, 0)
                            Return False
                        End If
                        stnewSerialnumberFromDWG = SetSerialNumberSQL(oSerialNumber, vareroor, edmFile, edmParentFolder, oConnection, lstConfig, StFirstConfiguration, myReportError)
                        If stnewSerialnumberFromDWG = "" Then
                            Return False
                        End If
                    Else
                        ' Without forcing, the stored serial is used after trimming. A blank or
                        ' unreadable value is reported as an error, because the file would
                        ' otherwise get an empty name.
                        If vareroor.GetVar(oSerialNumber.stUpdateVarSerial, value2, value) = True Then
                            If Trim(value) = "" Then
                                myReportError.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066", oSerialNumber.stUpdateVarSerial, "", "", "", "", "") & _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg065-1", "", "", "", "", "", ""), 0, 0)
                                Return False
                            Else
                                stnewSerialnumberFromDWG = Trim(value)
                            End If

                        Else
                            myReportError.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066", oSerialNumber.stUpdateVarSerial, "", "", "", "", "") & _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg065", "", "", "", "", "", ""), 0, 0)
                            Return False
                        End If
                    End If
                End If

                ' The enumerator is closed with 0 as the flush argument before the rename.
                vareroor.CloseFile(0)
                ' The rename runs only when the serial is not blank and the current name differs
                ' from the serial plus the current extension. For example, file "P-12.sldprt" with
                ' serial "P-12" is not renamed and is reported as ok with msg021-1. Serial "P-13"
                ' leads to SetNameFile with extension ".sldprt".
                If stnewSerialnumberFromDWG.Trim <> "" AndAlso edmFile.Name <> stnewSerialnumberFromDWG & System.IO.Path.GetExtension(edmFile.Name) Then


                    Dim pathFolder As String = System.IO.Path.GetDirectoryName(edmFile.GetLocalPath(edmParentFolder.ID))
                    If SetNameFile(edmFile, pathFolder, stnewSerialnumberFromDWG, System.IO.Path.GetExtension(edmFile.Name), stError) Then

                        myReportOk.AddItem(pathDirectory, _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg020", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg021", "", "", "", "", "", "") & System.IO.Path.GetFileName(oldFilename) & " ---> " & edmFile.Name, 0, 0)
                    Else
                        myReportError.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066", oSerialNumber.stUpdateVarSerial, "", "", "", "", "") & stError, 0, 0)
                    End If
                Else
                    myReportOk.AddItem(pathDirectory, _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg020", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg021-1", "", "", "", "", "", ""), 0, 0)
                End If
                Return True
            Catch ex As Exception
                _myPDMStandard.myCAD_WriteInLog("error in RenameFilePDM", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                myReportError.AddItem(edmFile.GetLocalPath(edmParentFolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066", oSerialNumber.stUpdateVarSerial, "", "", "", "", "") & ex.Message, 0, 0)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Renames the file to stSerialValue plus the extension. If that name is taken in the vault
        ''' at stPathFolder, it tries stSerialValue-1 through stSerialValue-50 and uses the first
        ''' name that GetFileFromPath does not find. For example, with A100.sldprt and A100-1.sldprt
        ''' present, the file becomes A100-2.sldprt. After 51 names without success, False is
        ''' returned with the last error text, if any.
        ''' </summary>
        Private Function SetNameFile(ByVal edmFile As IEdmFile8, ByVal stPathFolder As String, ByVal stSerialValue As String, ByVal stExtension As String, ByRef stlastError As String) As Boolean
            Try
                For i As Integer = 0 To 50
                    If i = 0 Then
                        If _riedmGlobalVault.GetFileFromPath(Path.Combine(stPathFolder, stSerialValue & stExtension), Nothing) Is Nothing Then
                            Try
                                edmFile.RenameEx(0, stSerialValue & stExtension, 0)
                                Return True
                            Catch ex As Exception
                                stlastError = ex.Message
                                ' In a VB Catch block, Err is filled from the caught exception. A
                                ' failed RenameEx carrying either of these two error numbers falls
                                ' through the empty branch to the next suffix; any other number
                                ' returns False at once.
                                If Err.Number = -2147220858 Or Err.Number = -2147220977 Then

                                Else

                                    Return False
                                End If

                            End Try
                        End If
                    Else
                        If _riedmGlobalVault.GetFileFromPath(Path.Combine(stPathFolder, stSerialValue & "-" & i & stExtension), Nothing) Is Nothing Then
                            Try
                                edmFile.RenameEx(0, stSerialValue & "-" & i & stExtension, 0)
                                Return True
                            Catch ex As Exception
                                stlastError = ex.Message
                                If Err.Number = -2147220858 Or Err.Number = -2147220977 Then
                                Else
                                    Return False
                                End If
                            End Try
                        End If
                    End If
                Next
                Return False
            Catch ex As Exception
                stlastError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Recomputes one definition's serial and writes it, with its counter, into every
        ''' configuration through SQL. It returns the new serial, or "" after reporting an error.
        ''' Definitions whose update variable appears in this Format are processed first by
        ''' recursion, and the enumerator is reopened after each of them. The main evaluation uses
        ''' the configuration matching Configuration for CommonValueAllConfig, and sFirstConfig
        ''' otherwise.
        ''' </summary>
        Private Function SetSerialNumberSQL(ByVal oSerialNumber As TaskConfigData.clSerialNumber, _
                                            ByVal EnumVarSerial As IEdmEnumeratorVariable5, _
                                            ByVal edmFile As IEdmFile5, _
                                            ByVal edmparentfolder As IEdmFolder5, _
                                            ByVal oconnection As OleDbConnection, _
                                            ByVal lstConfigs As List(Of String), _
                                            ByVal sFirstConfig As String, _
                                            ByVal myReportError As MyReportGroup) As String
            Dim value As String = ""
            Dim value2 As String = ""
            Dim value4 As String = ""
            Dim idbefor As Integer
            Dim sConfig As String = ""
            Dim oFieldConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2

            If oSerialNumber.sConfigurationOption = TaskConfigData.SerialNumberConfiguration.CommonValueAllConfig Then
                Try
                    Dim s As String = lstConfigs.Find(Function(m1) _myPDMStandard.mcStrings.CheckEgalityWithJoker(m1.ToLower, oSerialNumber.Configuration.ToLower, False))
                    If s Is Nothing Then
                        sConfig = sFirstConfig
                    Else
                        sConfig = s
                    End If
                Catch ex As Exception
                    sConfig = sFirstConfig
                End Try
            Else
                sConfig = sFirstConfig
            End If

            'set other SerialNumber Variable
            For Each otherSerial As TaskConfigData.clSerialNumber In _rcmConfigManagement.Configuration.SerialNumber_lst
                ' A dependency is found when the lower-cased Format contains |name| or :name| for
                ' another definition's stUpdateVarSerial. For example, with Format
                ' "|PROJ_SN|-|Counter#X|", the definition whose update variable is PROJ_SN is
                ' computed and stored before this one is evaluated. Dependencies are processed in
                ' the order of SerialNumber_lst.
                If oSerialNumber.Format.ToLower.Contains("|" & otherSerial.stUpdateVarSerial.ToLower & "|") Or oSerialNumber.Format.ToLower.Contains(":" & otherSerial.stUpdateVarSerial.ToLower & "|") Then
                    SetSerialNumberSQL(otherSerial, EnumVarSerial, edmFile, edmparentfolder, oconnection, lstConfigs, sFirstConfig, myReportError)
                    EnumVarSerial = edmFile.GetEnumeratorVariable("")
                End If

            Next
            'Search the rank refer by the serialNumber for incrementation   
            If oSerialNumber.CounterID <> "" Then
                ' The counter name after "Counter#" is located as in the other workers and
                ' replaced by CounterID in the format. The converter gets VarSaveCounter as its
                ' counter variable when one is configured.
                idbefor = oSerialNumber.Format.IndexOf("Counter#") + 8
                value2 = oSerialNumber.Format.Substring(idbefor, oSerialNumber.Format.IndexOf("|", idbefor) - idbefor)
                value4 = oSerialNumber.Format.Replace(value2, oSerialNumber.CounterID)

                oFieldConverter = New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmparentfolder, sConfig)

                If oSerialNumber.VarSaveCounter <> "" Then
                    oFieldConverter.NameCounterVariable = oSerialNumber.VarSaveCounter
                End If

                value = Regex.Replace(value4, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVarSerial, False))

            Else
                value4 = oSerialNumber.Format
                oFieldConverter = New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmparentfolder, sConfig)
                value = Regex.Replace(value4, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverter.matchEvaluatorFunction2(m1, EnumVarSerial, False))
            End If

            If IO.Path.GetExtension(edmFile.Name) = value4 Then
                myReportError.AddItem(edmFile.GetLocalPath(edmparentfolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), value & " : " & _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg059", "", "", "", "", "", ""), 0, 0)
                Return ""
            End If
            ' A blank evaluation result is reported as an error, and nothing is written.
            If value.Trim = "" Then


                myReportError.AddItem(edmFile.GetLocalPath(edmparentfolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066", oSerialNumber.stUpdateVarSerial, "", "", "", "", "") & _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg065-1", "", "", "", "", "", ""), 0, 0)
                Return ""
            End If

            Try
                Dim pathFolder As String = edmFile.GetLocalPath(edmparentfolder.ID)
                Dim oIedmvaluable5 As IEdmVariableMgr5 = _riedmGlobalVault

                ' Variable IDs are looked up once by name through the vault's variable manager.
                ' currentvaluecounter stays 0 when no counter variable is configured and is used
                ' only when VarSaveCounter is not empty.
                Dim currentvaluename As Integer = oIedmvaluable5.GetVariable(oSerialNumber.stUpdateVarSerial).ID
                Dim currentvaluecounter As Integer
                If oSerialNumber.VarSaveCounter IsNot Nothing Then
                    If oSerialNumber.VarSaveCounter <> "" Then
                        currentvaluecounter = oIedmvaluable5.GetVariable(oSerialNumber.VarSaveCounter).ID
                    End If
                End If
                ' Every configuration is written with the current version number as the revision.
                ' Per-configuration definitions write the shared counter, then evaluate the format
                ' again on a converter bound to that configuration, with the counter pinned.
                ' Shared-value definitions write the same serial and counter everywhere. For
                ' per-configuration definitions, the returned value is the one computed for the
                ' last configuration in lstConfigs.
                For Each s As String In lstConfigs
                    Dim stConfig As String = s

                    If oSerialNumber.sConfigurationOption = TaskConfigData.SerialNumberConfiguration.MultiplevalueOnePerConifig Then

                        If oSerialNumber.VarSaveCounter <> "" Then
                            _myPDMStandard.mcPdm.SetVariableValueWithConfig(oconnection, currentvaluecounter, CStr(edmFile.CurrentVersion), oFieldConverter.ValueCounter, stConfig, edmFile.ID)
                        End If

                        Dim oFieldConverterConfig As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmparentfolder, stConfig)
                        oFieldConverterConfig.NameCounterVariable = oSerialNumber.VarSaveCounter
                        oFieldConverterConfig.ForceValueCounter = True
                        oFieldConverterConfig.ValueCounter = oFieldConverter.ValueCounter
                        value = Regex.Replace(value4, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFieldConverterConfig.matchEvaluatorFunction2(m1, EnumVarSerial, False))

                        _myPDMStandard.mcPdm.SetVariableValueWithConfig(oconnection, currentvaluename, CStr(edmFile.CurrentVersion), value, stConfig, edmFile.ID)

                    Else
                        _myPDMStandard.mcPdm.SetVariableValueWithConfig(oconnection, currentvaluename, CStr(edmFile.CurrentVersion), value, stConfig, edmFile.ID)
                        If oSerialNumber.VarSaveCounter <> "" Then
                            _myPDMStandard.mcPdm.SetVariableValueWithConfig(oconnection, currentvaluecounter, CStr(edmFile.CurrentVersion), oFieldConverter.ValueCounter, stConfig, edmFile.ID)
                        End If
                    End If
                Next
                Return value
            Catch ex As Exception
                ' A write failure is logged and reported. Configurations written before it keep
                ' their new values.
                _myPDMStandard.myCAD_WriteInLog("Error to rename " & edmFile.Name, False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                myReportError.AddItem(edmFile.GetLocalPath(edmparentfolder.ID), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg022", "", "", "", "", "", ""), _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066", oSerialNumber.stUpdateVarSerial, "", "", "", "", "") & ex.Message, 0, 0)
                Return ""
            End Try

        End Function
#End Region

#Region "Reload serialNumbers after move or copy in menu outsourcing "

        ''' <summary>
        ''' Recomputes folder serials from a folder card button. Each definition whose Name matches
        ''' the third dot-separated part of the command comment goes to SetFolderSerialNumber with
        ''' the card's enumerator (poCmd.mpoExtra) and blUpdate True. blIncrement decides whether a
        ''' new counter is forced. Failures are gathered into one warning message.
        ''' </summary>
        Public Sub ReloadFolderSerialNumber(ByVal edmFolder As IEdmFolder5, poCmd As EdmCmd, ByRef ppoData As Array, ByRef _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal blIncrement As Boolean)
            Dim stError As String = ""
            Try
                Dim _commentSplit() As String = poCmd.mbsComment.Split(".")
                ' The comment must split into exactly three parts; for example, "X.Y.Order" gives
                ' the name "Order". Any other count shows msg055 and stops, so a definition name
                ' that contains a dot is rejected here.
                If _commentSplit.Length <> 3 Then
                    MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg055", "", "", "", "", "", ""), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim oListSerial As List(Of TaskConfigData.clSerialNumber) = _rcmConfigManagement.Configuration.SerialNumber_lst.FindAll(Function(m1) _myPDMStandard.mcStrings.CheckEgalityWithJoker(m1.Name, _commentSplit(2), False))
                If oListSerial.Count = 0 Then
                    MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg055-1", _commentSplit(2), poCmd.mbsComment, "", "", "", ""), "myPDMtools-SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub

                End If

                Dim withFilevariableUpdate As New List(Of String)
                Dim oEnumVar As IEdmEnumeratorVariable5 = poCmd.mpoExtra
                Dim msg As String = ""
                For Each oserialnumber As TaskConfigData.clSerialNumber In oListSerial
                    If Not SetFolderSerialNumber(oserialnumber, oEnumVar, edmFolder, blIncrement, True, stError) Then
                        msg += oserialnumber.Name & ": " & vbNewLine & _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg067", "", "", "", "", "", "") & stError & vbNewLine
                    Else
                        withFilevariableUpdate.Add(oserialnumber.stUpdateVarSerial)
                    End If
                Next
                ' Flush is called once after the loop, so values set by successful definitions are
                ' flushed even when another definition failed.
                oEnumVar.Flush()
                If msg <> "" Then
                    MessageBox.Show(msg, "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            Catch ex As Exception
                _myPDMStandard.myCAD_WriteInLog("Error in ReloadSerialNumberNew", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                MessageBox.Show(ex.Message)
            End Try
        End Sub
#End Region

#Region "Serial numbers from a card button"

        ''' <summary>
        ''' Card button "SerialNumber.Increment.&lt;name&gt;": each serial definition matching the name
        ''' gets a new counter value on the card's file, written through the card (poCmd.mpoExtra).
        ''' Silent shows no message.
        ''' </summary>
        Public Sub IncrementSerialNumber(ByVal edmFile As IEdmFile5, poCmd As EdmCmd, ByRef ppoData As Array, ByRef _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal SilentCode As Boolean, ByVal ActiveConfigOnly As Boolean)
            CardSerialNumber(edmFile, poCmd, ppoData, _rcmConfigManagement, True, SilentCode, ActiveConfigOnly)
        End Sub

        ''' <summary>
        ''' Card button "SerialNumber.Update.&lt;name&gt;": each serial definition matching the name is
        ''' computed again on the card's file from its current counter.
        ''' </summary>
        Public Sub ReloadSerialNumber(ByVal edmFile As IEdmFile5, poCmd As EdmCmd, ByRef ppoData As Array, ByRef _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal ActiveConfigOnly As Boolean)
            CardSerialNumber(edmFile, poCmd, ppoData, _rcmConfigManagement, False, False, ActiveConfigOnly)
        End Sub

        ''' <summary>
        ''' Shared body of the two card buttons. The third dot-separated part of the command comment
        ''' names the definitions. The folder and the active configuration come from the first
        ''' element of ppoData. Each definition goes through SetSerialNumber with blUpdate True, no
        ''' SQL connection, and CardButton True, so the card's enumerator is kept even outside
        ''' SLDWORKS.
        ''' </summary>
        Private Sub CardSerialNumber(ByVal edmFile As IEdmFile5, poCmd As EdmCmd, ByRef ppoData As Array, ByRef _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal blIncrement As Boolean, ByVal blSilent As Boolean, ByVal ActiveConfigOnly As Boolean)
            Dim stError As String = ""
            Try
                Dim _commentSplit() As String = poCmd.mbsComment.Split(".")
                ' Extra parts after the third are allowed here, so "X.Y.Name.more" still uses
                ' "Name". With fewer than three parts, _commentSplit(2) throws, and the Catch logs
                ' the error.
                Dim oListSerial As List(Of TaskConfigData.clSerialNumber) = _rcmConfigManagement.Configuration.SerialNumber_lst.FindAll(Function(m1) _myPDMStandard.mcStrings.CheckEgalityWithJoker(m1.Name, _commentSplit(2), False))
                If oListSerial.Count = 0 Then
                    If Not blSilent Then MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg055-1", _commentSplit(2), poCmd.mbsComment, "", "", "", ""), "myPDMtools-SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Dim poData As EdmCmdData = CType(ppoData.GetValue(ppoData.GetLowerBound(0)), EdmCmdData)
                Dim edmFolder As IEdmFolder5 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, poData.mlObjectID2)
                Dim oEnumVar As IEdmEnumeratorVariable5 = poCmd.mpoExtra
                Dim msg As String = ""
                ' The values go to the vault in one batch; the caller hands the card the file's refreshed variables.
                Dim batch As IEdmBatchUpdate2 = poCmd.mpoVault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
                For Each oserialnumber As TaskConfigData.clSerialNumber In oListSerial
                    ' blIncrement is passed as blForceNewValueCounter. Increment always draws and
                    ' saves a new counter, whereas Update saves a counter only when none is stored
                    ' yet.
                    If Not SetSerialNumber(oserialnumber, oEnumVar, batch, Nothing, edmFile, edmFolder, blIncrement, True, stError, ConfigActiveOnly:=ActiveConfigOnly, sActiveConfigName:=poData.mbsStrData1, CardButton:=True) Then
                        msg += oserialnumber.Name & ": " & vbNewLine & _myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg067", "", "", "", "", "", "") & stError & vbNewLine
                    End If
                Next
                Dim oError() As EdmBatchError2 = Nothing
                batch.CommitUpdate(oError, Nothing)
                ' Flush is called after the commit, whether or not any definition failed.
                oEnumVar.Flush()
                If msg <> "" AndAlso Not blSilent Then
                    MessageBox.Show(msg, "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                _myPDMStandard.myCAD_WriteInLog("Error in CardSerialNumber", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                If Not blSilent Then MessageBox.Show(ex.Message)
            End Try
        End Sub
#End Region

    End Class

End Namespace

' Applies configured property rules to vault files, to a bare variable enumerator, or to folders.
' Rule groups are first filtered by their condition, then each rule in a selected group runs
' through SetVar. One FieldConverter2 per call resolves the |token| placeholders in values,
' queries and conditions, and every rule in that call shares it, so its Configuration setting
' carries over from one step to the next. Variables are written either directly through an
' enumerator and flushed, or queued in a batch update and committed through BatchCommit; counters
' pick between these two routes from the vault major version read in the constructor. Each step
' logs, appends HTML-formatted text to a ByRef comment string, and returns False to report
' failure.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports torneLix.RD.Tools
Imports System.Data.OleDb

Namespace TaskProperties

    ''' <summary>
    ''' classe de gestion des propriétés
    ''' </summary>
    ''' <remarks></remarks>
    Class TaskPropertiesService

#Region "Constructeur"

        ''' <summary>
        ''' Shared helper used throughout the class for logging, translating message keys, numeric
        ''' conversion, SQL execution, check-out and other vault helper calls.
        ''' </summary>
        Private myPDMstandard As myPDMStandard2013.Standard
        ''' <summary>
        ''' Vault used to look up variables by name, to create batch-update utilities and to turn
        ''' batch error codes into text.
        ''' </summary>
        Private EdmVault As EPDM.Interop.epdm.IEdmVault5
        ''' <summary>
        ''' Holds the list reference exactly as the caller passed it ByRef to the constructor.
        ''' </summary>
        Private lstePDMfile As List(Of ePDMFile)
        ''' <summary>
        ''' Major vault version. Counter writes compare it against 18: above 18 they go directly
        ''' through the enumerator, otherwise through a batch update.
        ''' </summary>
        Private PDMVersionMaj As Integer
        ''' <summary>
        ''' constructeur
        ''' </summary>
        ''' <param name="_myPDMStandard"></param>
        ''' <param name="_EdmVault"></param>
        ''' <param name="_lstePDMFiles"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _EdmVault As EPDM.Interop.epdm.IEdmVault5, ByRef _lstePDMFiles As List(Of ePDMFile))
            Me.myPDMstandard = _myPDMStandard
            Me.EdmVault = _EdmVault
            Me.lstePDMfile = _lstePDMFiles
            Dim MajorVersionPDM, MinorVersionPDM As Integer
            ' GetVersion fills both values by reference. Only the major number is kept, because
            ' the counter routines test nothing else.
            _EdmVault.GetVersion(MajorVersionPDM, MinorVersionPDM)
            PDMVersionMaj = MajorVersionPDM
        End Sub

#End Region

#Region "propriétés publiques"
        ''' <summary>
        ''' execute les propriétés pour un fichier
        ''' </summary>
        ''' <param name="ePDMFile"></param>
        ''' <param name="oConnection"></param>
        ''' <param name="lstGroupSettings"></param>
        ''' <param name="clTaskPropertiesServices"></param>
        ''' <param name="sComment"></param>
        ''' <param name="lstClCard"></param>
        ''' <param name="lstClCardFolder"></param>
        ''' <param name="blFree"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ProcessTaskPropertiesFile(ByVal ePDMFile As ePDMFile, _
                                                    ByVal oConnection As OleDbConnection, _
                                                    ByVal lstGroupSettings As List(Of TaskPropertiesConfigData.clTaskPropertiesGroup), _
                                                    ByVal clTaskPropertiesServices As TaskPropertiesService, _
                                                    ByRef sComment As String, ByVal lstClCard As List(Of FieldConverter2.ClCard), ByVal lstClCardFolder As List(Of FieldConverter2.ClCard), _
                                                    ByVal blFree As Boolean) As Boolean
            ' The converter is bound to the file and its parent folder. Its card lists, connection
            ' and helper must be assigned before the group filter below, because
            ' TestGroupConditions already resolves tokens through it.
            Dim oFileConverter As New FieldConverter2(ePDMFile.File, ePDMFile.ParentFolder)
            oFileConverter.CardVariable = lstClCard
            oFileConverter.CardVariableLinkFolder = lstClCardFolder
            oFileConverter.oConnection = oConnection
            oFileConverter.myPDMStandard = myPDMstandard
            ' FindAll evaluates the condition of every group before any rule runs. A value written
            ' by one group therefore cannot change whether a later group is selected. Selected
            ' groups keep their list order.
            Try
                'boucle sur tt les groupes valides
                For Each aGroup As TaskPropertiesConfigData.clTaskPropertiesGroup In lstGroupSettings.FindAll(Function(m As TaskPropertiesConfigData.clTaskPropertiesGroup) clTaskPropertiesServices.TestGroupConditions(m, oFileConverter))
                    myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg052") & aGroup.Name & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg053"))
                    'boucle sur toutes les propriétés du groupe
                    For Each aProp As TaskPropertiesConfigData.clProperties In aGroup.lstProperties
                        ' keepEnum is False here, so each rule opens the file's own variable
                        ' enumerator and closes it in its Finally block. The first rule that fails
                        ' marks the file KO and stops the whole file. Rules that already ran stay
                        ' written, because each of them commits or flushes on its own.
                        If clTaskPropertiesServices.SetVar(aProp, ePDMFile, oFileConverter, sComment, blFree, False) = False Then
                            myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg030") & "'")
                            ePDMFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                            Return False
                        End If
                    Next
                Next

                Return True
            Catch ex As Exception
                ' An exception returns False but leaves the file status unchanged, unlike the
                ' rule-failure path above.
                myPDMstandard.myCAD_WriteInLog("error in 'ProcessTaskPropertiesFile'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                Return False        'si on retourne true, pdmworks valide la révision
            End Try
        End Function

        ''' <summary>
        ''' execute les propriétés pour un fichier (dans une variable IEdmEnumeratorVariable5)
        ''' </summary>
        ''' <param name="oConnection"></param>
        ''' <param name="lstGroupSettings"></param>
        ''' <param name="clTaskPropertiesServices"></param>
        ''' <param name="sComment"></param>
        ''' <param name="lstClCard"></param>
        ''' <param name="lstClCardFolder"></param>
        ''' <param name="blFree"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ProcessTaskPropertiesEnum(ByRef enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5, _
                                                    ByVal oConnection As OleDbConnection, _
                                                    ByVal lstGroupSettings As List(Of TaskPropertiesConfigData.clTaskPropertiesGroup), _
                                                    ByVal clTaskPropertiesServices As TaskPropertiesService, _
                                                    ByRef sComment As String, ByVal lstClCard As List(Of FieldConverter2.ClCard), ByVal lstClCardFolder As List(Of FieldConverter2.ClCard), _
                                                    ByVal blFree As Boolean) As Boolean
            ' The converter is built from the vault alone, with no file or folder. Every read and
            ' write therefore goes through the enumerator that is handed to SetVar.
            Dim oFileConverter As New FieldConverter2(Me.EdmVault)
            oFileConverter.CardVariable = lstClCard
            oFileConverter.CardVariableLinkFolder = lstClCardFolder
            oFileConverter.oConnection = oConnection
            oFileConverter.myPDMStandard = myPDMstandard
            Try
                'boucle sur tt les groupes valides
                For Each aGroup As TaskPropertiesConfigData.clTaskPropertiesGroup In lstGroupSettings.FindAll(Function(m As TaskPropertiesConfigData.clTaskPropertiesGroup) clTaskPropertiesServices.TestGroupConditions(m, oFileConverter))
                    myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg052") & aGroup.Name & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg053"))
                    'boucle sur toutes les propriétés du groupe
                    For Each aProp As TaskPropertiesConfigData.clProperties In aGroup.lstProperties
                        ' No ePDMFile is passed, so SetVar uses a single empty configuration and
                        ' writes straight to enumVar with Flush. UpdateChilds rules only report
                        ' that they need a file. keepEnum True leaves the enumerator open for the
                        ' caller.
                        If clTaskPropertiesServices.SetVar(aProp, Nothing, oFileConverter, sComment, blFree, True, enumVar) = False Then
                            myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg030") & "'")
                            ' This path has no ePDMFile, so there is no status to mark. The caller
                            ' only sees the False result.
                            Return False
                        End If
                    Next
                Next

                Return True
            Catch ex As Exception
                myPDMstandard.myCAD_WriteInLog("error in 'ProcessTaskPropertiesFile'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                Return False        'si on retourne true, pdmworks valide la révision
            End Try
        End Function
        ''' <summary>
        ''' fonction qui sera appelé pour chaque dossier vide
        ''' </summary>
        ''' <param name="lstFolderEmpty">liste des dossier</param>
        ''' <returns>booleen</returns>
        ''' <remarks></remarks>
        Public Function ProcessTaskPropertiesFolderEmpty(ByVal lstFolderEmpty As List(Of TorteLin.TaskActions.clTaskActionsService.FolderTaskProperties), _
                                                ByVal lstGroupSettings As List(Of TaskPropertiesConfigData.clTaskPropertiesGroup),
                                                ByVal clTaskPropertiesServices As TaskPropertiesService, _
                                                ByVal FolderProcess As List(Of Integer)) As Boolean
            Dim sComment As String

            Try
                sComment = ""
                'boucle sur tt les groupes valides
                For Each aFolder As TorteLin.TaskActions.clTaskActionsService.FolderTaskProperties In lstFolderEmpty
                    Try
                        ' The status starts as NotTreated and becomes KO when any folder rule
                        ' fails. Unlike the file path, processing goes on with the remaining rules
                        ' and groups of the same folder.
                        aFolder.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NotTreated
                        sComment = ""
                        ' The converter is bound to the folder only, with no connection or card
                        ' lists. Group conditions are therefore resolved against the folder alone.
                        Dim oFolderConverter As New FieldConverter2(aFolder.folder)
                        oFolderConverter.myPDMStandard = myPDMstandard
                        For Each aGroup As TaskPropertiesConfigData.clTaskPropertiesGroup In lstGroupSettings.FindAll(Function(m As TaskPropertiesConfigData.clTaskPropertiesGroup) clTaskPropertiesServices.TestGroupConditions(m, oFolderConverter))
                            myPDMstandard.myCAD_WriteInLog(myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg052") & aGroup.Name & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg053"))
                            'seule les propriété de dossier sont traitées
                            For Each aProp As TaskPropertiesConfigData.clProperties In aGroup.lstProperties.FindAll(Function(m As TaskPropertiesConfigData.clProperties) m.Type = TaskPropertiesConfigData.enmTypeProperty.FolderCustomField)
                                ' Only FolderCustomField rules are run here, and free mode is
                                ' always off. FolderProcess is passed so the folder overload can
                                ' skip folders whose ID it already holds.
                                If clTaskPropertiesServices.SetVar(aProp, aFolder, oFolderConverter, sComment, False, FolderProcess) = False Then
                                    myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg030") & "'")
                                    aFolder.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                                End If
                            Next
                        Next

                    Catch ex As Exception
                        ' An exception for one folder is logged and the loop moves on to the next
                        ' folder. The folder is still recorded as processed below.
                        myPDMstandard.myCAD_WriteInLog("error in forNext 'ProcessTaskPropertiesFolderEmpty'")
                        myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                    End Try
                    ' The ID is recorded only after every group of this folder has run, so all of
                    ' its rules get applied. If the same folder appears again in the list, or in a
                    ' later call sharing this list, it is skipped. Example: folder 42 listed twice
                    ' is written only the first time.
                    FolderProcess.Add(aFolder.folder.ID)
                    ' The comment holds only this folder's report, because it is reset at the
                    ' start of each iteration.
                    aFolder.Comment = sComment
                Next
                ' True is returned whenever the loop completes, whatever statuses the folders
                ' ended with.
                Return True        'si on retourne true, pdmworks valide la révision
            Catch ex As Exception
                myPDMstandard.myCAD_WriteInLog("error in 'ProcessTaskPropertiesFolderEmpty'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                Return False        'si on retourne true, pdmworks valide la révision
            End Try
        End Function

        ''' <summary>
        ''' Permet de savoir si une connexion à une base sql est nécessaire pour la tache propriete
        ''' </summary>
        ''' <param name="c">groupe de proprtié</param>
        ''' <returns>listes contenant les groupe valides pour le fichier traité</returns>
        ''' <remarks></remarks>
        Public Function NeedSQLConnection(ByVal c As TaskPropertiesConfigData.clTaskPropertiesGroup) As Boolean

            ' True when the group has at least one UpdateVarWithFolder rule. No other rule type
            ' counts, SQLQuery included. A group with no rules gives False.
            If c.lstProperties.Exists(Function(d As TaskPropertiesConfigData.clProperties) d.Type = TaskPropertiesConfigData.enmTypeProperty.UpdateVarWithFolder) Then
                Return True
            Else
                Return False
            End If
        End Function


#End Region

#Region "propriétés privées"
        ''' <summary>
        ''' Retoune true si un le groupe de tache propriété doit s'executer pour le fichier traité
        ''' </summary>
        ''' <param name="oGroup">groupe de proprtié</param>
        ''' <param name="oFileConverter">converteur de variable de fichier</param>
        ''' <returns>boolen</returns>
        ''' <remarks></remarks>
        Public Function TestGroupConditions(ByVal oGroup As TaskPropertiesConfigData.clTaskPropertiesGroup, ByVal oFileConverter As FieldConverter2) As Boolean
            Try
                ' Always passes without reading any value. Condition kinds not listed here fail
                ' the group.
                Select Case oGroup.GroupCondition
                    Case TaskPropertiesConfigData.enmGroupCondition.Always
                        Return True
                    Case TaskPropertiesConfigData.enmGroupCondition.VarValue
                        ' The property name is wrapped in pipes, so the whole name becomes one
                        ' token. Example: "Number" becomes "|Number|", the pattern captures
                        ' "Number", and the whole string is replaced by the evaluator's result.
                        Dim sPropValue As String = System.Text.RegularExpressions.Regex.Replace("|" & oGroup.PropertyName & "|", "[|]{1}([^|]*)[|]{1}", AddressOf oFileConverter.matchEvaluatorFunction)
                        If TestValueCondition(oGroup, sPropValue) Then
                            Return True
                        Else
                            myPDMstandard.myCAD_WriteInLog("    - " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg043") & "'" & oGroup.Name & "' KO...")
                            Return False
                        End If
                    Case TaskPropertiesConfigData.enmGroupCondition.SysVarValue
                        ' The name is used as given, so only the |…| tokens embedded in it are
                        ' replaced and any literal text stays. Example: "P-|Number|" gives "P-"
                        ' followed by the resolved value.
                        Dim sPropValue As String = System.Text.RegularExpressions.Regex.Replace(oGroup.PropertyName, "[|]{1}([^|]*)[|]{1}", AddressOf oFileConverter.matchEvaluatorFunction)
                        If TestValueCondition(oGroup, sPropValue) Then
                            Return True
                        Else
                            myPDMstandard.myCAD_WriteInLog("    - " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg043") & "'" & oGroup.Name & "' KO...")
                            Return False
                        End If
                    Case Else
                        Return False
                End Select
            Catch ex As Exception
                ' Any exception while resolving or comparing rejects the group instead of stopping
                ' the file.
                myPDMstandard.myCAD_WriteInLog("error in 'TestGroupConditions'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' test le type de condition
        ''' </summary>
        ''' <param name="oGroup"></param>
        ''' <param name="sValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function TestValueCondition(ByVal oGroup As TaskPropertiesConfigData.clTaskPropertiesGroup, ByVal sValue As String) As Boolean
            Try
                ' Each case returns True only when its test passes. Everything else, including a
                ' condition kind not listed, reaches the final Return False.
                Select Case oGroup.Condition
                    Case TaskPropertiesConfigData.enmTypeEgality.Equale
                        ' Both sides are lower-cased, so the comparison ignores case: "ABC" equals
                        ' "abc".
                        If sValue.ToLower = oGroup.Value.ToLower Then
                            Return True
                        End If
                    Case TaskPropertiesConfigData.enmTypeEgality.Different
                        If sValue.ToLower <> oGroup.Value.ToLower Then
                            Return True
                        End If
                    Case TaskPropertiesConfigData.enmTypeEgality.SupOuEgale
                        Dim blTest As Boolean
                        ' ConvertStrToDbl reports success through blTest. A value that can't be
                        ' converted fails the condition rather than raising an error. Example:
                        ' "12.5" with SupOuEgale against 10 passes, while "n/a" returns False.
                        Dim dbconv As Double = myPDMstandard.mcMath.ConvertStrToDbl(sValue, Nothing, blTest)
                        If blTest Then
                            If dbconv >= oGroup.Value Then
                                Return True
                            End If
                        Else
                            'tu gerer cmt tu veux mais comme pas de conversion possible, c'est qu'il est pas bon leconfig...
                            Return False
                        End If
                    Case TaskPropertiesConfigData.enmTypeEgality.InfOuEgale
                        Dim blTest As Boolean
                        Dim dbconv As Double = myPDMstandard.mcMath.ConvertStrToDbl(sValue, Nothing, blTest)
                        If blTest Then
                            If dbconv <= oGroup.Value Then
                                Return True
                            End If
                        Else
                            'tu gerer cmt tu veux mais comme pas de conversion possible, c'est qu'il est pas bon leconfig...
                            Return False
                        End If
                    ' SupA and InfA are the strict forms. A value of 10 against 10 passes
                    ' SupOuEgale and InfOuEgale but fails SupA and InfA.
                    Case TaskPropertiesConfigData.enmTypeEgality.SupA
                        Dim blTest As Boolean
                        Dim dbconv As Double = myPDMstandard.mcMath.ConvertStrToDbl(sValue, Nothing, blTest)
                        If blTest Then
                            If dbconv > oGroup.Value Then
                                Return True
                            End If
                        Else
                            'tu gerer cmt tu veux mais comme pas de conversion possible, c'est qu'il est pas bon leconfig...
                            Return False
                        End If
                    Case TaskPropertiesConfigData.enmTypeEgality.InfA
                        Dim blTest As Boolean
                        Dim dbconv As Double = myPDMstandard.mcMath.ConvertStrToDbl(sValue, Nothing, blTest)
                        If blTest Then
                            If dbconv < oGroup.Value Then
                                Return True
                            End If
                        Else
                            'tu gerer cmt tu veux mais comme pas de conversion possible, c'est qu'il est pas bon leconfig...
                            Return False
                        End If
                    Case TaskPropertiesConfigData.enmTypeEgality.Contient
                        ' This is a case-insensitive substring test: "XABY" contains "ab". An
                        ' empty configured Value is contained in every string, so Contient then
                        ' always passes and NeContientPas always fails.
                        If sValue.ToLower.Contains(oGroup.Value.ToLower) Then
                            Return True
                        End If
                    Case TaskPropertiesConfigData.enmTypeEgality.NeContientPas
                        If Not sValue.ToLower.Contains(oGroup.Value.ToLower) Then
                            Return True
                        End If
                End Select
                Return False
            Catch ex As Exception
                ' A null value on either side raises an exception here, and that yields False.
                myPDMstandard.myCAD_WriteInLog("error in 'TestValueCondition'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' change la valeur d'une variable de fichier ou toutes les variable d'un dossier
        ''' </summary>
        ''' <param name="clVar">propriétés à mettre à jour</param>
        ''' <param name="eFileToProcess">fichier à traité</param>
        ''' <param name="oFileConverter">Converter de variable</param>
        ''' <param name="sComment">string rapport</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SetVar(ByVal clVar As TaskPropertiesConfigData.clProperties, _
                               ByRef eFileToProcess As ePDMFile, ByVal oFileConverter As FieldConverter2, _
                               ByRef sComment As String, ByVal blFree As Boolean, ByVal keepEnum As Boolean, Optional ByRef enumVarCard As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing) As Boolean
            'permet de savoir si l'on a deja  initialisé la carte variable du fichier
            Dim oldEnumVar As IEdmEnumeratorVariable8
            Try
                ' An enumerator supplied by the caller is reused. Otherwise the converter's file
                ' opens one. In both cases the Finally block closes it unless keepEnum is set.
                If enumVarCard IsNot Nothing Then
                    oldEnumVar = enumVarCard
                Else
                    oldEnumVar = oFileConverter.File.GetEnumeratorVariable
                End If

                'seul l'utilisateur peut comprendre si il n'a qu'une configuration et qu'elle va s'appliquer à toutes les config
                Dim sConfigurations As List(Of String)
                ' Without a file there is a single empty configuration name, so the
                ' per-configuration loops below run exactly once with "".
                If eFileToProcess Is Nothing Then
                    sConfigurations = New List(Of String)
                    sConfigurations.Add("")
                Else
                    ' With a file, this list drives the CustomField and SQLQuery loops. The
                    ' counter routines build their own configuration lists.
                    sConfigurations = myPDMstandard.mcPdm.GetFilesConfigurations(eFileToProcess.File)

                End If
                Select Case clVar.Type
                    Case TaskPropertiesConfigData.enmTypeProperty.Counter
                        'on commence par incrémenter le compteur
                        If clVar.Counter.NumberForEachConfig = True Then
                            ' With NumberForEachConfig, each configuration gets its own number.
                            ' Otherwise one number is copied to every configuration. In both
                            ' routines a False result fails the rule.
                            If CreateCounterForAllConfig(oFileConverter, clVar, oldEnumVar, eFileToProcess, sComment, blFree) = False Then
                                Return False
                            End If
                        Else
                            If CreateSameCounterForAllConfig(oFileConverter, clVar, oldEnumVar, eFileToProcess, sComment, blFree) = False Then
                                Return False
                            End If

                        End If
                    Case TaskPropertiesConfigData.enmTypeProperty.CustomField
                        myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011-1", clVar.CustomField.VariableName))
                        sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011-1", clVar.CustomField.VariableName) & "<BR>"
                        ' A variable missing from the vault is noted in the comment and the rule
                        ' returns True. The rule is skipped, not failed.
                        Dim pEdmVariable As EPDM.Interop.epdm.IEdmVariable5 = CType(EdmVault, IEdmVariableMgr7).GetVariable(clVar.CustomField.VariableName)
                        If pEdmVariable Is Nothing Then
                            sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", clVar.CustomField.VariableName) & "<BR>"
                            Return True
                        End If
                        ' In free mode, a variable that the helper does not report as free is
                        ' skipped, again with True.
                        If blFree = True AndAlso Not myPDMstandard.mcPdm.isFreeVariable(pEdmVariable) Then
                            sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-3", clVar.CustomField.VariableName) & "<BR>"
                            Return True
                        End If
                        'pemet de créer un batch pour mettre à jour la prop
                        Dim pEdmBatchUpdate As EPDM.Interop.epdm.IEdmBatchUpdate2 = CObj(EdmVault).CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
                        If eFileToProcess Is Nothing Then
                            ' Without a file, the value is resolved once with an empty
                            ' configuration, written directly through the enumerator and flushed.
                            ' The batch created above stays empty in this branch but still goes
                            ' through BatchCommit below.
                            oFileConverter.Configuration = ""
                            'une esseule prop pour toutes les config
                            Dim sValue As String = System.Text.RegularExpressions.Regex.Replace(clVar.CustomField.Value, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFileConverter.matchEvaluatorFunction2(m1, oldEnumVar, False))
                            oldEnumVar.SetVar(clVar.CustomField.VariableName, "", sValue, False)
                            oldEnumVar.Flush()
                        Else
                            ' With FirstToAll, tokens are resolved once with an empty
                            ' Configuration and the same text is queued for every configuration.
                            ' Example: configurations "Default" and "Alt" with a resolved value
                            ' "X" both receive "X".
                            If clVar.ConfigOption = TaskPropertiesConfigData.enmConfig.FirstToAll Then
                                'si l'utilisateur veux qui n'ait qu'une ligne inscrite
                                oFileConverter.Configuration = "" 'permet de prendre le file configtoconfig
                                Dim sValue As String = System.Text.RegularExpressions.Regex.Replace(clVar.CustomField.Value, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFileConverter.matchEvaluatorFunction2(m1, oldEnumVar, False))
                                For Each sConfig As String In sConfigurations
                                    pEdmBatchUpdate.SetVar(eFileToProcess.File.ID, pEdmVariable.ID, sValue, sConfig, 0)
                                    myPDMstandard.myCAD_WriteInLog("           Configuration: " & sConfig & clVar.CustomField.VariableName & " = " & sValue)
                                    sComment += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;Configuration: " & sConfig & " Variable: " & clVar.CustomField.VariableName & " = " & sValue & "<BR>"
                                Next
                            Else
                                For Each sConfig As String In sConfigurations
                                    ' Each configuration is set before resolving, so tokens read
                                    ' that configuration's values. The converter keeps the last
                                    ' configuration name after the loop, and later rules in the
                                    ' same call share it.
                                    oFileConverter.Configuration = sConfig 'permet de prendre le file configtoconfig
                                    Dim sValue As String = System.Text.RegularExpressions.Regex.Replace(clVar.CustomField.Value, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFileConverter.matchEvaluatorFunction2(m1, oldEnumVar, False))
                                    pEdmBatchUpdate.SetVar(eFileToProcess.File.ID, pEdmVariable.ID, sValue, sConfig, 0)
                                    myPDMstandard.myCAD_WriteInLog("           Configuration: " & sConfig & clVar.CustomField.VariableName & " = " & sValue)
                                    sComment += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;Configuration: " & sConfig & " Variable: " & clVar.CustomField.VariableName & " = " & sValue & "<BR>"
                                Next
                            End If
                        End If

                        ' The enumerator is closed here, before the batch commit, when the caller
                        ' does not keep it. The Finally block tries to close it again and ignores
                        ' any error.
                        If Not keepEnum Then oldEnumVar.CloseFile(False)
                        ' A failed commit fails the rule. Values written directly through the
                        ' enumerator on the no-file branch stay written.
                        If BatchCommit(pEdmBatchUpdate, sComment) = False Then
                            pEdmBatchUpdate = Nothing
                            Return False
                        End If
                    Case TaskPropertiesConfigData.enmTypeProperty.ForceUpper
                        ' ForceUpper passes "*" for All or the configured variable list for
                        ' Defined. The converter method does the work and appends its own report.
                        ' An unlisted selection type does nothing and the rule returns True.
                        Select Case clVar.UpperChar.Type
                            Case TaskPropertiesConfigData.enmVariable.All
                                myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-1"))
                                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-1") & "<BR>"
                                If oFileConverter.UpdateVarToUpper(oldEnumVar, "*", sComment, blFree) = False Then
                                    Return False
                                End If
                            Case TaskPropertiesConfigData.enmVariable.Defined
                                myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-2", clVar.UpperChar.ListVariable))
                                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-2", clVar.UpperChar.ListVariable) & "<BR>"
                                If oFileConverter.UpdateVarToUpper(oldEnumVar, clVar.UpperChar.ListVariable, sComment, blFree) = False Then
                                    Return False
                                End If
                        End Select
                    Case TaskPropertiesConfigData.enmTypeProperty.UpdateVarWithFolder
                        ' This follows the same All/Defined pattern as ForceUpper. It is the rule
                        ' type NeedSQLConnection looks for when deciding whether a database
                        ' connection is required.
                        Select Case clVar.UpdateVarWithFolder.Type
                            Case TaskPropertiesConfigData.enmVariable.All
                                myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg013") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-1"))
                                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg013") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-1") & "<BR>"
                                If oFileConverter.UpdateVarWithFolder(oldEnumVar, "*", sComment, blFree) = False Then
                                    Return False
                                End If
                            Case TaskPropertiesConfigData.enmVariable.Defined
                                myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg013") & "'")
                                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg013") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-2", clVar.UpdateVarWithFolder.ListVariable) & "<BR>"
                                If oFileConverter.UpdateVarWithFolder(oldEnumVar, clVar.UpdateVarWithFolder.ListVariable, sComment, blFree) = False Then
                                    Return False
                                End If
                        End Select
                    Case TaskPropertiesConfigData.enmTypeProperty.ReplaceChar
                        ' This follows the same All/Defined pattern, passing the old and new
                        ' characters to the converter, which reports into the same comment string.
                        Select Case clVar.ReplaceChar.Type
                            Case TaskPropertiesConfigData.enmVariable.All
                                myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg023") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-1"))
                                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg023") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-1") & "<BR>"
                                sComment += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & myPDMstandard.mcmyCAD.Traduction2("", clVar.ReplaceChar.OldChar, clVar.ReplaceChar.NewChar)
                                If oFileConverter.UpdateVarWithReplaceChar(oldEnumVar, "*", clVar.ReplaceChar.OldChar, clVar.ReplaceChar.NewChar, sComment, blFree) = False Then
                                    Return False
                                End If
                            Case TaskPropertiesConfigData.enmVariable.Defined
                                myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg023") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-2", clVar.ReplaceChar.ListVariable))
                                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg023") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg012-2", clVar.ReplaceChar.ListVariable) & "<BR>"
                                If oFileConverter.UpdateVarWithReplaceChar(oldEnumVar, clVar.ReplaceChar.ListVariable, clVar.ReplaceChar.OldChar, clVar.ReplaceChar.NewChar, sComment, blFree) = False Then
                                    Return False
                                End If
                        End Select
                    Case TaskPropertiesConfigData.enmTypeProperty.SQLQuery
                        'pemet de créer un batch pour mettre à jour la prop
                        myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-1", clVar.SQLQuery.VariableName))
                        sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-1", clVar.SQLQuery.VariableName) & "<BR>"

                        ' A missing target variable skips the rule with True before any query is
                        ' resolved or executed.
                        Dim edmVariable As EPDM.Interop.epdm.IEdmVariable5 = CType(EdmVault, IEdmVariableMgr7).GetVariable(clVar.SQLQuery.VariableName)
                        If edmVariable Is Nothing Then
                            sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", clVar.SQLQuery.VariableName) & "<BR>"
                            Return True
                        End If

                        Dim pEdmBatchUpdate As EPDM.Interop.epdm.IEdmBatchUpdate2 = CObj(EdmVault).CreateUtility(EdmUtility.EdmUtil_BatchUpdate)

                        'update des config selectionnées par l'utilisateur
                        For Each sConfig As String In sConfigurations
                            oFileConverter.Configuration = sConfig 'permet de prendre le file configtoconfig
                            ' The query text is resolved for each configuration. The third
                            ' evaluator argument is True here, while every other rule passes
                            ' False.
                            Dim sQueryUpd As String = System.Text.RegularExpressions.Regex.Replace(clVar.SQLQuery.Query, "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFileConverter.matchEvaluatorFunction2(m1, oldEnumVar, True))
                            Dim sRes As String = ""
                            ' A TypeSQL value other than OleDB or ODBC leaves the result as "",
                            ' and that empty text is still written.
                            Select Case clVar.SQLQuery.TypeSQL
                                Case TaskPropertiesConfigData.enmTypeSQL.OleDB
                                    sRes = myPDMstandard.mcPdm.ExecuteSQLQueryOleDb(sQueryUpd, clVar.SQLQuery.ConnectionString)
                                Case TaskPropertiesConfigData.enmTypeSQL.ODBC
                                    sRes = myPDMstandard.mcPdm.ExecuteSQLQueryODBC(sQueryUpd, clVar.SQLQuery.ConnectionString)
                            End Select
                            ' Without a file, each result is written and flushed directly. With a
                            ' file, results are queued in the batch and committed once after the
                            ' loop.
                            If eFileToProcess Is Nothing Then
                                oldEnumVar.SetVar(clVar.SQLQuery.VariableName, sConfig, sRes, False)
                                oldEnumVar.Flush()
                            Else
                                pEdmBatchUpdate.SetVar(eFileToProcess.File.ID, edmVariable.ID, sRes, sConfig, 0)
                            End If
                            myPDMstandard.myCAD_WriteInLog("             Configuration: " & sConfig & clVar.SQLQuery.VariableName & " = " & sRes)
                            sComment += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; Configuration: " & sConfig & " Variable: " & clVar.SQLQuery.VariableName & " = " & sRes & "<BR>"
                        Next
                        ' AndAlso stops the commit when there is no file, because nothing was
                        ' queued in that case.
                        If eFileToProcess IsNot Nothing AndAlso BatchCommit(pEdmBatchUpdate, sComment) = False Then
                            pEdmBatchUpdate = Nothing
                            Return False
                        End If
                        pEdmBatchUpdate = Nothing

                    Case TaskPropertiesConfigData.enmTypeProperty.UpdateChilds
                        ' UpdateChilds only works from a file. Without one it is reported and
                        ' counts as success.
                        If eFileToProcess Is Nothing Then
                            myPDMstandard.myCAD_WriteInLog("    - " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg045") & "-> Only on file")
                            sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg045") & "'-> Only on file<BR>"
                            Return True
                        End If
                        myPDMstandard.myCAD_WriteInLog("    - " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg045"))
                        sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg045") & "'<BR>"

                        Dim dcFileExpand As New Dictionary(Of EPDM.Interop.epdm.IEdmFile5, EPDM.Interop.epdm.IEdmFolder5)
                        ' The helper fills dcFileExpand, keyed by file with its folder as the
                        ' value. The loop below walks exactly those entries.
                        myPDMstandard.mcPdm.GetChildReferencedFiles(EdmVault, Nothing, eFileToProcess, 0, "", dcFileExpand, True)
                        'enumeration des variables
                        Dim pEdmBatchUpdate As EPDM.Interop.epdm.IEdmBatchUpdate2 = CObj(EdmVault).CreateUtility(EdmUtility.EdmUtil_BatchUpdate)

                        ' The vault is cast to its user manager so the logged-in user's ID can be
                        ' passed to the check-out.
                        Dim pUsrMgr As EPDM.Interop.epdm.IEdmUserMgr5 = EdmVault

                        For Each eFile As KeyValuePair(Of EPDM.Interop.epdm.IEdmFile5, EPDM.Interop.epdm.IEdmFolder5) In dcFileExpand
                            myPDMstandard.myCAD_WriteInLog("    -> '" & eFile.Key.Name & "'")
                            sComment += "&nbsp;&nbsp;&nbsp;'" & eFile.Key.Name & "'<BR>"
                            ' Each child is wrapped with NotTreated status and the current comment
                            ' text before its type is checked.
                            Dim eFileChild As New ePDMFile(EdmVault, eFile.Key, eFile.Value, myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NotTreated, sComment)
                            ' Entries that are not documents are reported and left untouched.
                            If CObj(eFileChild.File).filetype <> EPDM.Interop.epdm.EdmFileType.EdmFileType_Document Then
                                myPDMstandard.myCAD_WriteInLog("    - " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg047"))
                                sComment += "&nbsp;&nbsp;&nbsp;'" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg047") & "'<BR>"
                            Else
                                'on passe le fichier in WorKing
                                If blFree = False AndAlso myPDMstandard.mcPdm.CheckOutFile(eFileChild, pUsrMgr.GetLoggedInUser.ID, sComment) = False Then
                                    Return False
                                End If
                                For Each kvp In clVar.UpdateChilds.dcVariablesAndValue
                                    ' Only the text before the first '¤' is used. Its tokens are
                                    ' resolved through the parent's converter and enumerator, so
                                    ' every child receives values computed from the processed
                                    ' file. Example: "|Rev|¤extra" gives "|Rev|", which becomes
                                    ' the parent's value.
                                    Dim sValue As String = System.Text.RegularExpressions.Regex.Replace(kvp.Value.Split("¤"c)(0), "[|]{1}([^|]*)[|]{1}", Function(m1 As Match) oFileConverter.matchEvaluatorFunction2(m1, oldEnumVar, False))
                                    myPDMstandard.myCAD_WriteInLog("    - " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011-1", kvp.Key) & " = " & sValue)
                                    sComment += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;'" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011-1", kvp.Key) & " = " & sValue & "<BR>"
                                    ' Unknown variable names are logged and skipped. Known ones
                                    ' are queued with an empty configuration and the flag 1.
                                    Dim edmVariable As EPDM.Interop.epdm.IEdmVariable5 = CType(EdmVault, IEdmVariableMgr5).GetVariable(kvp.Key)
                                    If Not edmVariable Is Nothing Then
                                        If Not eFile.Key Is Nothing Then
                                            pEdmBatchUpdate.SetVar(eFile.Key.ID, edmVariable.ID, sValue, "", 1)
                                        End If
                                    Else
                                        myPDMstandard.myCAD_WriteInLog("    *** " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", kvp.Key) & " ***")
                                        sComment += "&nbsp;&nbsp;&nbsp;*** " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", kvp.Key) & " ***<BR>"
                                    End If
                                Next
                            End If

                        Next
                        ' One commit covers every child that was queued in the loop.
                        If BatchCommit(pEdmBatchUpdate, sComment) = False Then
                            pEdmBatchUpdate = Nothing
                            Return False
                        End If

                End Select

                Return True
            Catch ex As Exception
                ' The exception message is also appended to the comment so it appears in the
                ' report. The rule fails.
                myPDMstandard.myCAD_WriteInLog("error in 'SetVar'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                sComment += ex.Message & "<BR>"
                Return False        'si on retourne true, pdmworks valide la révision
            Finally
                ' The Finally block runs on every exit, early returns included. Errors from
                ' closing are swallowed so they cannot replace the result already chosen.
                Try
                    If Not oldEnumVar Is Nothing AndAlso Not keepEnum Then
                        oldEnumVar.CloseFile(False)

                    End If
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' Gives a counter variable one value shared by all configurations. If the value read with
        ''' an empty configuration counts as unfilled, a new number is drawn; otherwise the existing
        ''' value is kept. The chosen value is then written to every configuration, either directly
        ''' or through a batch.
        ''' </summary>
        Private Function CreateSameCounterForAllConfig(ByVal oFileConverter As FieldConverter2, ByVal clVar As TaskPropertiesConfigData.clProperties, ByRef EnumVar As IEdmEnumeratorVariable8, ByRef eFileToProcess As ePDMFile, ByRef sComment As String, ByVal blFree As Boolean) As Boolean
            ' The empty Configuration is used both for reading the current value and for
            ' requesting the next number.
            oFileConverter.Configuration = ""

            'test si le compteur n'est pas déjà remplie
            Dim sCounterValue As String = oFileConverter.getFieldValue(clVar.Counter.VariableName, EnumVar).Trim
            ' AndAlso binds tighter than OrElse, so unfilled means empty, or starting with '#' and
            ' containing exactly one '#'. "#12" splits into "" and "12", two parts, so it is
            ' unfilled. "#a#" gives three parts and "A-12" has no leading '#', so both count as
            ' filled.
            If sCounterValue.Trim = "" OrElse sCounterValue.StartsWith("#") AndAlso sCounterValue.Split("#"c).Count = 2 Then
                Dim pEdmVariable As EPDM.Interop.epdm.IEdmVariable5 = CType(EdmVault, IEdmVariableMgr7).GetVariable(clVar.Counter.VariableName)
                ' Unlike CustomField, a missing counter variable fails the rule.
                If pEdmVariable Is Nothing Then
                    sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", clVar.Counter.VariableName) & "<BR>"
                    Return False
                End If
                If blFree = True AndAlso Not myPDMstandard.mcPdm.isFreeVariable(pEdmVariable) Then
                    sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-3", clVar.Counter.VariableName) & "<BR>"
                    Return True
                End If
                ' GetNextValue receives the counter ID, the parent folder path (empty without a
                ' file), the current configuration and the enumerator.
                Dim SmartCounterClass As SmartCounter.ClCounters = SmartCounter.ClCounters.GetInstance(EdmVault, False)

                Dim sFolderName As String = ""
                If Not eFileToProcess Is Nothing Then
                    sFolderName = eFileToProcess.ParentFolder.LocalPath
                End If
                Dim sNextValue As String = SmartCounterClass.GetNextValue(clVar.Counter.IDCounter, sFolderName, oFileConverter.Configuration, EnumVar)

                ' A result containing "#Erreur#" is treated as failure, and nothing is written.
                If sNextValue.Contains("#Erreur#") Then
                    myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & sNextValue)
                    sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & sNextValue & "<BR>"
                    Return False
                Else
                    myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-1", clVar.Counter.VariableName, sNextValue))
                    sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-1", clVar.Counter.VariableName, sNextValue) & "<BR>"
                End If

                'IMPORTANTE: les compteurs sont mis à jour à la volée, chaque config a un num consécutif dans un mm fichier
                If (PDMVersionMaj > 18) Or eFileToProcess Is Nothing Then
                    ' For major versions above 18, or without a file, the value is set directly
                    ' for each configuration and flushed at the end. Without a file that means a
                    ' single empty configuration. Older versions queue one value with an empty
                    ' configuration and flag 1 and commit it right away.
                    If eFileToProcess Is Nothing Then
                        EnumVar.SetVar(clVar.Counter.VariableName, "", sNextValue, False)
                    Else
                        ' The configuration list here comes from ePDMFile.GetConfigurations, not
                        ' from the list SetVar built.
                        For Each sConfig As String In eFileToProcess.GetConfigurations
                            EnumVar.SetVar(clVar.Counter.VariableName, sConfig, sNextValue, False)
                        Next
                    End If
                Else
                    'pour les compteur Exc on utilise un BatchUpdate
                    Dim pEdmBatchUpdate As EPDM.Interop.epdm.IEdmBatchUpdate2 = CObj(EdmVault).CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
                    'suivant les version faisant cela comptage par config n'etait pas systemat si une config responsable ou non
                    pEdmBatchUpdate.SetVar(eFileToProcess.File.ID, pEdmVariable.ID, sNextValue, "", 1)
                    If BatchCommit(pEdmBatchUpdate, sComment) = False Then
                        pEdmBatchUpdate = Nothing
                        Return False
                    End If
                End If
            Else
                ' An existing value is not regenerated. It is written again to each configuration
                ' by the same two routes. Example: "A-0012" read with an empty configuration ends
                ' up in every configuration.
                myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-2", clVar.Counter.VariableName, sCounterValue))
                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-2", clVar.Counter.VariableName, sCounterValue) & "<BR>"

                'IMPORTANTE: les compteurs sont mis à jour à la volée, chaque config a un num consécutif dans un mm fichier
                If (PDMVersionMaj > 18) Or eFileToProcess Is Nothing Then
                    If eFileToProcess Is Nothing Then
                        EnumVar.SetVar(clVar.Counter.VariableName, "", sCounterValue, False)
                    Else
                        For Each sConfig As String In eFileToProcess.GetConfigurations
                            EnumVar.SetVar(clVar.Counter.VariableName, sConfig, sCounterValue, False)
                        Next
                    End If
                Else
                    Dim pEdmVariable As EPDM.Interop.epdm.IEdmVariable5 = CType(EdmVault, IEdmVariableMgr7).GetVariable(clVar.Counter.VariableName)
                    Dim pEdmBatchUpdate As EPDM.Interop.epdm.IEdmBatchUpdate2 = CObj(EdmVault).CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
                    pEdmBatchUpdate.SetVar(eFileToProcess.File.ID, pEdmVariable.ID, sCounterValue, "", 1)
                    If BatchCommit(pEdmBatchUpdate, sComment) = False Then
                        pEdmBatchUpdate = Nothing
                        Return False
                    End If
                End If
            End If
            ' The flush is needed only on the direct route, because the batch route has already
            ' committed.
            If (PDMVersionMaj > 18) Or eFileToProcess Is Nothing Then
                EnumVar.Flush()
            End If

            Return True
        End Function

        ''' <summary>
        ''' créé un compteur différent pour toute les config du fichier traité
        ''' </summary>
        ''' <param name="oFileConverter"></param>
        ''' <param name="clVar"></param>
        ''' <param name="EnumVar"></param>
        ''' <param name="eFileToProcess"></param>
        ''' <param name="sComment"></param>
        ''' <param name="blFree"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function CreateCounterForAllConfig(ByVal oFileConverter As FieldConverter2, ByVal clVar As TaskPropertiesConfigData.clProperties, ByRef EnumVar As IEdmEnumeratorVariable8, _
                                                   ByRef eFileToProcess As ePDMFile, ByRef sComment As String, ByVal blFree As Boolean) As Boolean

            ' The vault is cast to its variable manager to look up the counter variable.
            Dim pdmVariableManager As IEdmVariableMgr7 = EdmVault

            Dim pEdmVariable As EPDM.Interop.epdm.IEdmVariable5 = pdmVariableManager.GetVariable(clVar.Counter.VariableName)
            ' A missing variable fails the rule. A non-free variable in free mode skips numbering
            ' and returns True.
            If pEdmVariable Is Nothing Then
                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", clVar.Counter.VariableName) & "<BR>"
                Return False
            ElseIf blFree = True AndAlso Not myPDMstandard.mcPdm.isFreeVariable(pEdmVariable) Then

                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-3", clVar.Counter.VariableName) & "<BR>"
                Return True
            End If
            'si un doc n'a pas de config, cela retourne null? (PB VBA)
            'on considère qu'il à une config ""
            Dim lstConfigName As New List(Of String)
            'on récupère les confignames
            Dim oConfigNames As EPDM.Interop.epdm.EdmStrLst5

            Dim oStrLstPosition As EPDM.Interop.epdm.IEdmPos5

            ' Without a file there is one empty configuration. With a file, the configuration list
            ' is walked from its head position until the position becomes null.
            If eFileToProcess Is Nothing Then
                lstConfigName.Add("")
            Else
                oConfigNames = eFileToProcess.File.GetConfigurations
                oStrLstPosition = oConfigNames.GetHeadPosition
                Do Until oStrLstPosition.IsNull
                    lstConfigName.Add(oConfigNames.GetNext(oStrLstPosition))
                Loop
            End If

            'méthode de mise à jour de la variable suivant le type
            'construction d'un batch
            Dim pEdmBatchUpdate As EPDM.Interop.epdm.IEdmBatchUpdate2 = CObj(EdmVault).CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
            ' The folder path handed to the counter, left empty when there is no file.
            Dim sRootFolderName As String = ""
            If Not eFileToProcess Is Nothing Then
                sRootFolderName = eFileToProcess.ParentFolder.LocalPath
            End If

            'pour chaque config
            For Each sConfig As String In lstConfigName
                'on recupere la valeur du compteur sur la config courante
                Dim oConverter As FieldConverter2
                ' With a file, a new converter bound to this configuration is built so the read
                ' sees that configuration's own value. Without a file, the shared converter is
                ' reused.
                If eFileToProcess Is Nothing Then
                    oConverter = oFileConverter
                Else
                    oConverter = New FieldConverter2(eFileToProcess.File, eFileToProcess.ParentFolder, sConfig)
                End If
                ' When there is no file, this changes the caller's shared converter, and the
                ' setting stays after this method returns.
                oConverter.GetDocIFnotValueConfig = False

                Dim sCounterValue As String = oConverter.getFieldValue(clVar.Counter.VariableName, EnumVar).Trim

                ' Same unfilled test as in CreateSameCounterForAllConfig, applied per
                ' configuration. Example: "Default" empty and "Alt" holding "P-7": Default gets a
                ' new number, and Alt is only logged with its current value.
                If sCounterValue.Trim = "" OrElse sCounterValue.StartsWith("#") AndAlso sCounterValue.Split("#"c).Count = 2 Then
                    'si c'est vide on en cree un nouveau

                    Dim SmartCounterClass As SmartCounter.ClCounters = SmartCounter.ClCounters.GetInstance(EdmVault, False)

                    ' The next value is requested with the outer converter's Configuration and the
                    ' parent folder path, not with sConfig.
                    Dim sNextValue As String = SmartCounterClass.GetNextValue(clVar.Counter.IDCounter, sRootFolderName, oFileConverter.Configuration, EnumVar)

                    If sNextValue.Contains("#Erreur#") Then
                        myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & sNextValue)
                        sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & sNextValue & "<BR>"
                        oConverter = Nothing
                        Return False
                    Else
                        myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-4", clVar.Counter.VariableName, sNextValue, sConfig))
                        sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-1", clVar.Counter.VariableName, sNextValue) & "<BR>"
                    End If

                    'IMPORTANTE: les compteurs sont mis à jour à la volée, chaque config a un num consécutif dans un mm fichier
                    If (PDMVersionMaj > 18) Or eFileToProcess Is Nothing Then
                        EnumVar.SetVar(clVar.Counter.VariableName, sConfig, sNextValue, False)

                    Else
                        pEdmBatchUpdate.SetVar(eFileToProcess.File.ID, pEdmVariable.ID, sNextValue, sConfig, 0)
                        If BatchCommit(pEdmBatchUpdate, sComment) = False Then
                            pEdmBatchUpdate = Nothing
                            oConverter = Nothing
                            Return False
                        End If

                    End If
                Else
                    myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-3", clVar.Counter.VariableName, sCounterValue, sConfig))
                    sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg010-3", clVar.Counter.VariableName, sCounterValue, sConfig) & "<BR>"

                End If

                oConverter = Nothing
            Next

            'problème avec BatchUPdate, ça peut bugguer
            If BatchCommit(pEdmBatchUpdate, sComment) = False Then

                pEdmBatchUpdate = Nothing
                Return False
            End If
            'toutes les configs

            If (PDMVersionMaj > 18) Or eFileToProcess Is Nothing Then
                ' As in the single-value routine, only the direct route needs the flush.
                EnumVar.Flush()
            End If

            Return True
        End Function


        ''' <summary>
        ''' change la valeur d'une variable de fichier ou toutes les variable d'un dossier
        ''' </summary>
        ''' <param name="clVar">propriétés à mettre à jour</param>
        ''' <param name="eFolderToProcess">fichier à traité</param>
        ''' <param name="oFileConverter">Converter de variable</param>
        ''' <param name="sComment">string rapport</param>
        ''' <returns>booleen</returns>
        ''' <remarks></remarks>
        Public Function SetVar(ByVal clVar As TaskPropertiesConfigData.clProperties, _
                               ByRef eFolderToProcess As TorteLin.TaskActions.clTaskActionsService.FolderTaskProperties, ByVal oFileConverter As myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2, _
                               ByRef sComment As String, ByVal blFree As Boolean, ByVal FolderProcess As List(Of Integer)) As Boolean
            ' Only FolderCustomField is handled. Any other rule type does nothing and returns
            ' True.
            Try
                Select Case clVar.Type
                    Case TaskPropertiesConfigData.enmTypeProperty.FolderCustomField
                        Dim oFolderTask As TorteLin.TaskActions.clTaskActionsService.FolderTaskProperties = eFolderToProcess
                        ' A folder whose ID is already in FolderProcess is skipped and still
                        ' returns True.
                        If Not FolderProcess.Exists(Function(m As Integer) m = oFolderTask.folder.ID) Then
                            myPDMstandard.myCAD_WriteInLog("    - '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg066") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011-1", clVar.CustomField.VariableName))
                            sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg066") & "' " & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg011-1", clVar.CustomField.VariableName) & "<BR>"

                            Dim pEdmvariable As EPDM.Interop.epdm.IEdmVariable5 = CType(EdmVault, IEdmVariableMgr7).GetVariable(clVar.CustomField.VariableName)
                            ' A missing variable is only noted, and the rule still returns True.
                            If pEdmvariable Is Nothing Then
                                sComment += "-> '" & myPDMstandard.mcmyCAD.Traduction2("TaskProperties.msg024-2", clVar.CustomField.VariableName) & "<BR>"
                            Else
                                'la variable doit etre en check in
                                Dim oFolderConverter As New FieldConverter2(eFolderToProcess.folder)
                                ' A new converter bound to the folder resolves the tokens, and the
                                ' evaluator is given no enumerator.
                                Dim sValue As String = System.Text.RegularExpressions.Regex.Replace(clVar.CustomField.Value, "[|]{1}([^|]*)[|]{1}", Function(ByVal m1 As Match) (oFolderConverter.matchEvaluatorFunction2(m1, Nothing, False)))
                                myPDMstandard.myCAD_WriteInLog("           " & eFolderToProcess.folder.LocalPath & "  -> " & clVar.CustomField.VariableName & " = " & sValue)
                                sComment += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & eFolderToProcess.folder.LocalPath & "  ->  Variable: " & clVar.CustomField.VariableName & " = " & sValue & "<BR>"
                                ' The folder itself is used as the variable enumerator. The value
                                ' goes to the empty configuration and is flushed immediately, with
                                ' no batch.
                                Dim enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = eFolderToProcess.folder
                                enumVar.SetVar(clVar.CustomField.VariableName, "", sValue, False)
                                enumVar.Flush()
                            End If
                        End If
                End Select
                Return True        'si on retourne true, pdmworks valide la révision
            Catch ex As Exception
                ' The message is appended to the report and False is returned, which makes the
                ' caller mark the folder KO.
                myPDMstandard.myCAD_WriteInLog("error in 'SetVar'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                sComment += ex.Message & "<BR>"
                Return False        'si on retourne true, pdmworks valide la révision
            End Try
        End Function

        ''' <summary>
        ''' fonction qui permet la validation d'un batchupdate
        ''' </summary>
        ''' <param name="edmBatch"></param>
        ''' <param name="stComment"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function BatchCommit(ByVal edmBatch As EPDM.Interop.epdm.IEdmBatchUpdate2, ByRef stComment As String) As Boolean
            Try
                Dim edmBatchErrors As EPDM.Interop.epdm.EdmBatchError2() = Nothing
                ' A CommitUpdate result of 0 is treated as success. Otherwise the error array is
                ' filled by reference.
                If edmBatch.CommitUpdate(edmBatchErrors, Nothing) = 0 Then
                    Return True

                Else
                    Try
                        ' After a failed commit, the process with this name is looked up and
                        ' ended. Any error, including not finding it, is ignored before a single
                        ' retry.
                        myPDMstandard.mcStandard.GetProcessByName("XpsPlugin", False).Kill()
                    Catch ex As Exception

                    End Try

                    If edmBatch.CommitUpdate(edmBatchErrors, Nothing) = 0 Then
                        Return True
                    End If

                    ' Only errors from the retry are reported. Each code is turned into a name and
                    ' a description by the vault before being logged and appended.
                    For Each edmBatchErr As EPDM.Interop.epdm.EdmBatchError2 In edmBatchErrors
                        Dim sError As String
                        Dim sErrorString As String
                        EdmVault.GetErrorString(edmBatchErr.mlErrorCode, sError, sErrorString)
                        myPDMstandard.myCAD_WriteInLog("             Error in BatchUpdate: " & sError & ": " & sErrorString)
                        stComment += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; Error in BatchUpdate: " & sError & ": " & sErrorString & "<BR>"
                    Next
                    Return False
                End If
            Catch ex As Exception
                ' An exception anywhere, including while reading the error array, is logged and
                ' gives False.
                myPDMstandard.myCAD_WriteInLog("error in 'BatchCommit'")
                myPDMstandard.myCAD_WriteErrInLog(ex, Err)
                Return False
            End Try
        End Function
#End Region

    End Class

End Namespace

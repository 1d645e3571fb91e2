' Fills Windows Forms controls of the viewer with information about one CAD file: configurations,
' custom properties, summary and file data, PDM card values, model statistics, references and
' where-used lists, plus the eDrawings view and a recent-file list. Most methods take a file path
' and a target control. They open the file through the document-manager helper held in the class,
' read what they need, add rows whose labels come from Traduction message keys, and close the
' document again. The two helpers passed to the constructor are the only shared state, and the
' methods depend on them throughout. Failures are written through myCAD_WriteInLog and
' myCAD_WriteErrInLog and end the method with False or its default result. Some methods rely on
' each other: GetListProperties recognises the first entry that DefineConfigurationsList puts in
' the combo, and the eDrawings branches of DefineEdrawingList read names from a viewer control
' that EdrawingView loads.
Imports System.IO
Partial Public Class clInfo

    '------------------------------------
    '   DECLARATION 
    '------------------------------------
#Region "Declarations"

    ''' <summary>
    ''' Source of the Traduction, RegistrationsPDM, SendStat, logging, registry and PDM calls made
    ''' throughout the class; set once by the constructor.
    ''' </summary>
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Source of the document opening, type detection, version naming and search-option calls used
    ''' by every method that reads a SolidWorks file; set once by the constructor.
    ''' </summary>
    Private myPDMSWdocumentMgr As myPDMSWManager.SWDocumentManager
    ''' <summary>
    ''' Pictures subfolder of the application's startup folder, computed when the instance is
    ''' created.
    ''' </summary>
    Private stFolderPictures As String = Path.Combine(Application.StartupPath, "Pictures")

#End Region

    '------------------------------------
    '   CONSTRUCTEUR 
    '------------------------------------
#Region "Constructeur"
    ''' <summary>
    ''' Stores the two helpers; no method checks them for Nothing, so both must be supplied before
    ''' any other method is called.
    ''' </summary>
    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _myPDMSWdocumentMgr As myPDMSWManager.SWDocumentManager)
        myPDMStandard = _myPDMStandard
        myPDMSWdocumentMgr = _myPDMSWdocumentMgr
    End Sub
#End Region

    '------------------------------------
    '   FUNCTION
    '------------------------------------        
#Region "CheckLicence"
    ''' <summary>
    ''' Asks RegistrationsPDM whether the PDMViewer licence is registered for this vault and returns
    ''' the answer. SendStat runs after a normal check whether it passed or failed, but not when the
    ''' check throws, because the catch returns straight away.
    ''' </summary>
    Public Function CheckLicence(ByVal oVault As EPDM.Interop.epdm.IEdmVault10) As Boolean
        Dim FReturn As Boolean = False
        Try
            If Not myPDMStandard.mcmyCAD.RegistrationsPDM("myPDMtools",
                                                                           "PDMViewer", "2025", oVault.Name, oVault, 1, False) Then
                ' Reassigning the ByVal parameter clears only the local reference, not the
                ' caller's vault; as a result SendStat below receives Nothing when registration
                ' fails.
                oVault = Nothing
                FReturn = False
            Else
                FReturn = True
            End If
        Catch ex As Exception
            oVault = Nothing
            Return False
        End Try
        ' Receives the original vault only when registration succeeded.
        myPDMStandard.mcmyCAD.SendStat(oVault, "PDMViewer", "myPDMtools")
        Return FReturn
    End Function
#End Region

    '------------------------------------
    '   LISTE DE CONFIGURATION
    '------------------------------------        
#Region "DefineConfigurationsList"
    ''' <summary>
    ''' Fills two combo boxes in step with the configuration names of a part or assembly. Both lists
    ''' start with a placeholder, the translated msg45 label in the first and "@" in the second.
    ''' Both then receive the same names in the same order, so a selected index means the same
    ''' configuration in both. Example: configurations Default and Alt give [label, Default, Alt]
    ''' and [@, Default, Alt], with index 0 selected. Returns False if the document cannot be opened
    ''' or an exception occurs.
    ''' </summary>
    Public Function DefineConfigurationsList(ByVal oListConfigurations As ComboBox, ByVal oListConfigurations2 As ComboBox, ByVal stPath As String) As Boolean
        Try
            Dim ConfNames As String()
            Dim oDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            Dim OSW As SolidWorks.Interop.swdocumentmgr.SwDMConfigurationMgr
            ' GetDocument gives Nothing when the file cannot be opened, which is checked right
            ' after; the combo boxes are then left untouched.
            oDoc = myPDMSWdocumentMgr.mcDocument.GetDocument(stPath, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
            ConfNames = Nothing
            If oDoc Is Nothing Then
                Return False
            End If
            ' Drawings and any type not listed here leave ConfNames at Nothing, so the combos end
            ' up holding only their placeholder entries.
            Select Case myPDMSWdocumentMgr.mcDocument.GetDocumentTypeByName(stPath)

                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentPart,
                    SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentAssembly
                    OSW = oDoc.ConfigurationManager
                    If Not OSW Is Nothing Then
                        ' A configuration manager with zero configurations is treated the same as
                        ' one that returned no names.
                        If OSW.GetConfigurationCount > 0 Then
                            ConfNames = OSW.GetConfigurationNames
                        Else
                            ConfNames = Nothing
                        End If
                    Else
                        ConfNames = Nothing
                    End If

                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing
                    ConfNames = Nothing
            End Select

            ' Both lists are cleared and refilled together so their indexes stay aligned.
            oListConfigurations.Items.Clear()
            oListConfigurations2.Items.Clear()
            ' This exact text is what GetListProperties compares against to decide that
            ' document-level properties, not a configuration's, are wanted.
            oListConfigurations.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg45", "", "", "", "", ""))
            oListConfigurations2.Items.Add("@")
            If ConfNames IsNot Nothing Then
                For Each SWConfName As String In ConfNames
                    oListConfigurations.Items.Add(SWConfName)
                    oListConfigurations2.Items.Add(SWConfName)
                Next
            End If
            ' Index 0 is the placeholder added just above, so the selection never targets an empty
            ' list.
            oListConfigurations.SelectedIndex = 0
            oListConfigurations2.SelectedIndex = 0

            oDoc.CloseDoc()



            Return True


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("DefineConfigurationsList", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function
#End Region

    '------------------------------------
    '   LISTE DES PROPRIETES
    '------------------------------------        
#Region "GetListProperties"
    ''' <summary>
    ''' Lists custom properties as rows of name, type, value and resolved value. When
    ''' stConfiguration equals the translated msg45 placeholder, the document-level properties are
    ''' read. Any other non-empty name reads that configuration's properties. An empty name yields
    ''' an empty list but still returns True.
    ''' </summary>
    Public Function GetListProperties(ByVal olvProperties As ListView, ByVal stPath As String, ByVal stConfiguration As String) As Boolean
        Try
            Dim oDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            Dim OSW As SolidWorks.Interop.swdocumentmgr.SwDMConfigurationMgr
            Dim oConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7



            ' Filled by GetAllCustomPropertyNamesAndValues as four parallel arrays, one element
            ' per property, all read with the same index cpt.
            Dim PropNames As Object = Nothing
            Dim PropTypes As Object = Nothing
            Dim PropPresence As Object = Nothing
            Dim PropResolved As Object = Nothing

            Dim NewItem As ListViewItem
            oDoc = myPDMSWdocumentMgr.mcDocument.GetDocument(stPath, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
            oConfiguration = Nothing

            Dim cpt As Integer = 0
            ' The list is cleared before the open check, so a file that cannot be opened leaves it
            ' empty.
            olvProperties.Items.Clear()
            If oDoc Is Nothing Then
                Return False
            End If
            OSW = oDoc.ConfigurationManager

            If stConfiguration = myPDMStandard.mcmyCAD.Traduction("msg45", "", "", "", "", "") Then
                oDoc.GetAllCustomPropertyNamesAndValues(PropNames, PropTypes, PropPresence, PropResolved)
            ElseIf OSW IsNot Nothing And stConfiguration <> "" Then
                oConfiguration = OSW.GetConfigurationByName(stConfiguration)
                oConfiguration.GetAllCustomPropertyNamesAndValues(PropNames, PropTypes, PropPresence, PropResolved)
            End If
            If Not PropNames Is Nothing Then
                For Each PropName As String In PropNames

                    ' Image index 2 of the ListView's image list marks every property row.
                    NewItem = olvProperties.Items.Add(PropName, 2)
                    ' PropTypes(cpt) is the type of the current name; it is shown as translated
                    ' text and also passed back to GetCustomProperty below.
                    NewItem.SubItems.Add(GetCustomTypeToString(PropTypes(cpt)))
                    ' oConfiguration is Nothing exactly when the placeholder branch ran, so each
                    ' value is read from the same level its name came from.
                    If oConfiguration Is Nothing Then
                        NewItem.SubItems.Add(oDoc.GetCustomProperty(PropName, PropTypes(cpt)))
                    Else
                        NewItem.SubItems.Add(oConfiguration.GetCustomProperty(PropName, PropTypes(cpt)))
                    End If


                    NewItem.SubItems.Add(PropResolved(cpt))
                    ' cpt advances once per name, keeping the type and resolved arrays aligned
                    ' with PropNames; for example, the third name uses PropTypes(2) and
                    ' PropResolved(2).
                    cpt = cpt + 1
                Next PropName
            End If

            oDoc.CloseDoc()

            Return True


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetListProperties", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function
#End Region

    '------------------------------------
    '   Function CheckBox Type Variable to Text
    '------------------------------------        
#Region "GetCustomTypeToString"
    ''' <summary>
    ''' Turns a custom property type into its translated display name. The swffProperty.swfcbType
    ''' keys are numbered 0 text, 1 date, 2 number and 3 yes/no. The unknown type and any unlisted
    ''' type share the msg38 text.
    ''' </summary>
    Public Function GetCustomTypeToString(ByVal inType As SolidWorks.Interop.swdocumentmgr.SwDmCustomInfoType) As String
        Select Case inType
            Case SolidWorks.Interop.swdocumentmgr.SwDmCustomInfoType.swDmCustomInfoDate
                Return myPDMStandard.mcmyCAD.Traduction("swffProperty.swfcbType.1.Text", "", "", "", "", "")
            Case SolidWorks.Interop.swdocumentmgr.SwDmCustomInfoType.swDmCustomInfoNumber
                Return myPDMStandard.mcmyCAD.Traduction("swffProperty.swfcbType.2.Text", "", "", "", "", "")
            Case SolidWorks.Interop.swdocumentmgr.SwDmCustomInfoType.swDmCustomInfoText
                Return myPDMStandard.mcmyCAD.Traduction("swffProperty.swfcbType.0.Text", "", "", "", "", "")
            Case SolidWorks.Interop.swdocumentmgr.SwDmCustomInfoType.swDmCustomInfoYesOrNo
                Return myPDMStandard.mcmyCAD.Traduction("swffProperty.swfcbType.3.Text", "", "", "", "", "")
            Case SolidWorks.Interop.swdocumentmgr.SwDmCustomInfoType.swDmCustomInfoUnknown
                Return myPDMStandard.mcmyCAD.Traduction("msg38", "", "", "", "", "")
            Case Else
                Return myPDMStandard.mcmyCAD.Traduction("msg38", "", "", "", "", "")
        End Select
    End Function
#End Region

    '------------------------------------
    '   DEFINE INFO DOCUMENT
    '------------------------------------        
#Region "DefineInfoDoc"
    ''' <summary>
    ''' Resets the tree to three root nodes whose key and text are both the translated msg01, msg02
    ''' and msg03 labels, using image indexes 0, 1 and 2 for both the normal and selected state.
    ''' </summary>
    Public Sub DefineInfoDoc(ByVal oTreeView As TreeView)
        oTreeView.Nodes.Clear()
        oTreeView.Nodes.Add(myPDMStandard.mcmyCAD.Traduction("msg01", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction("msg01", "", "", "", "", ""), 0, 0)
        oTreeView.Nodes.Add(myPDMStandard.mcmyCAD.Traduction("msg02", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction("msg02", "", "", "", "", ""), 1, 1)
        oTreeView.Nodes.Add(myPDMStandard.mcmyCAD.Traduction("msg03", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction("msg03", "", "", "", "", ""), 2, 2)
    End Sub
#End Region

    '------------------------------------
    '   DEFINE SUMMARY
    '------------------------------------        
#Region "DefineSummary"
    ''' <summary>
    ''' Shows the document's summary fields as label/value rows, nine in all. The list is disabled
    ''' while the document is opened and re-enabled only when opening succeeds, so an unreadable
    ''' file leaves it empty and disabled. After a logged exception the function falls through to
    ''' its default result, False.
    ''' </summary>
    Public Function DefineSummary(ByVal oListView As ListView,
                                  ByVal stPath As String) As Boolean
        Try
            oListView.Items.Clear()
            oListView.Enabled = False

            Dim oDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            oDoc = myPDMSWdocumentMgr.mcDocument.GetDocument(stPath, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
            If oDoc Is Nothing Then
                Return False
            Else
                oListView.Enabled = True
                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg04", "", "", "", "", "")).SubItems.Add(oDoc.Author)
                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg05", "", "", "", "", "")).SubItems.Add(oDoc.Comments)
                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg06", "", "", "", "", "")).SubItems.Add(oDoc.CreationDate)
                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg07", "", "", "", "", "")).SubItems.Add(oDoc.FullName)
                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg08", "", "", "", "", "")).SubItems.Add(oDoc.Keywords)

                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg09", "", "", "", "", "")).SubItems.Add(oDoc.LastSavedBy)
                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg10", "", "", "", "", "")).SubItems.Add(oDoc.LastSavedDate)

                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg11", "", "", "", "", "")).SubItems.Add(oDoc.Subject)

                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg12", "", "", "", "", "")).SubItems.Add(oDoc.Title)

                oDoc.CloseDoc()
                Return True
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("DefineSummary", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Function
#End Region

    '------------------------------------
    '   DEFINE INFO FILE
    '------------------------------------        
#Region "DefineInfoFile"
    ''' <summary>
    ''' Shows size, folder, name, extension and attributes from FileInfo. It uses no CAD library, so
    ''' it handles any existing file. A missing file returns False before the list is touched.
    ''' </summary>
    Public Function DefineInfoFile(ByVal oListView As ListView,
                                   ByVal stPath As String) As Boolean
        If Not File.Exists(stPath) Then
            Return False
        End If
        Dim FI As New FileInfo(stPath)


        oListView.Enabled = True
        oListView.Items.Clear()
        ' Size is bytes divided by 1024.0, formatted without decimals and followed by the
        ' translated msg49 unit text; for example, 3072 bytes shows as 3.
        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg13", "", "", "", "", "")).SubItems.Add(Format(FI.Length / 1024.0, "# ##0 ") & myPDMStandard.mcmyCAD.Traduction2("msg49", "", "", "", "", "", ""))
        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg14", "", "", "", "", "")).SubItems.Add(FI.DirectoryName)
        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg15", "", "", "", "", "")).SubItems.Add(FI.Name)
        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg16", "", "", "", "", "")).SubItems.Add(FI.Extension)
        ' Attributes.ToString lists the set flags by name, comma-separated, for example ReadOnly,
        ' Archive.
        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg17", "", "", "", "", "")).SubItems.Add(FI.Attributes.ToString)
    End Function
#End Region

    '------------------------------------
    '   DEFINE INFO PDM
    '------------------------------------        
#Region "DefineInfoPDM"
    ''' <summary>
    ''' Lists the values of the variables shown on the file's PDM data card. The card is the one the
    ''' file's first folder holds for its extension. Each value is read through FieldConverter2 for
    ''' the requested configuration. With no vault, the list is cleared and disabled instead.
    ''' </summary>
    Public Function DefineInfoPDM(ByVal oListView As ListView, ByVal stPath As String, ByVal edmVault As EPDM.Interop.epdm.EdmVault5, ByVal stConfig As String) As Boolean
        Try
            If Not edmVault Is Nothing Then
                Dim edmFile As EPDM.Interop.epdm.IEdmFile5
                Dim edmFolder As EPDM.Interop.epdm.IEdmFolder5
                Dim oCard As EPDM.Interop.epdm.IEdmCard6 = Nothing


                ' Cleared before the file lookup, so a path outside the vault leaves the list
                ' empty and enabled.
                oListView.Items.Clear()
                oListView.Enabled = True


                ' GetFileFromPath also returns the containing folder through edmFolder, which
                ' FieldConverter2 needs below; a path the vault does not know gives Nothing and an
                ' early False.
                edmFile = edmVault.GetFileFromPath(stPath, edmFolder)
                If edmFile Is Nothing Then Return False

                Dim edmPos As EPDM.Interop.epdm.IEdmPos5


                Dim ControlType As EPDM.Interop.epdm.EdmCardControlType
                Dim lVarId As Integer

                Dim oControl As EPDM.Interop.epdm.IEdmCardControl5
                Dim oVariable As EPDM.Interop.epdm.IEdmVariable5

                edmPos = edmFile.GetFirstFolderPosition
                ' The extension without its dot selects the card, so bracket.sldprt asks for card
                ' sldprt. A name with no extension makes Substring(1) throw, which ends in the
                ' catch.
                oCard = edmFile.GetNextFolder(edmPos).GetCard(Path.GetExtension(edmFile.Name).Substring(1))

                Dim oFieldConverter As New myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmFolder, stConfig)
                oFieldConverter.GetDocIFnotValueConfig = False


                ' edmPos is reused here to walk the card's controls; GetNextControl advances it,
                ' and IsNull ends the loop after the last control.
                edmPos = oCard.GetFirstControlPosition

                Do Until edmPos.IsNull
                    oControl = oCard.GetNextControl(edmPos)
                    ControlType = oControl.ControlType
                    Select Case ControlType
                        ' Only controls whose type code is one of these five values get a row; all
                        ' other controls are skipped.
                        Case 4, 7, 8, 9, 10
                            lVarId = oControl.VariableID
                            oVariable = edmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Variable, lVarId)
                            ' The variable is looked up by ID to get its name, which serves both
                            ' as the row text, with image 11, and as the key FieldConverter2
                            ' resolves to a value.
                            oListView.Items.Add(oVariable.Name, 11).SubItems.Add(oFieldConverter.getFieldValue(oVariable.Name))
                        Case Else
                            Continue Do
                    End Select
                Loop

            Else
                oListView.Items.Clear()
                oListView.Enabled = False
            End If


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in DefineInfoPDM", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Function
#End Region

    '------------------------------------
    '   DEFINE INFO SOLIDWORKS
    '------------------------------------        
#Region "DefineInfoSW"
    ''' <summary>
    ''' Shows model statistics from the document manager. Only .SLDPRT, .SLDASM and .SLDDRW pass the
    ''' extension check; anything else clears and disables the list and returns False. Parts and
    ''' assemblies add mass-property rows for the active configuration, and drawings add sheet count
    ''' and detached state. All three end with the hyperlink count.
    ''' </summary>
    Public Function DefineInfoSW(ByVal oListView As ListView,
                                 ByVal stPath As String) As Boolean
        Try
            Select Case Path.GetExtension(stPath).ToUpper

                Case ".SLDPRT", ".SLDASM", ".SLDDRW"
                    oListView.Enabled = True
                Case Else
                    oListView.Items.Clear()
                    oListView.Enabled = False
                    Return False
            End Select

            Dim oDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            Dim OSW As SolidWorks.Interop.swdocumentmgr.SwDMConfigurationMgr
            Dim Shape1 As Array
            Dim oConfiguration As SolidWorks.Interop.swdocumentmgr.SwDMConfiguration7
            Dim sConfiguration As String
            Dim lScErr As SolidWorks.Interop.swdocumentmgr.SwDmMassPropError

            oDoc = myPDMSWdocumentMgr.mcDocument.GetDocument(stPath, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
            oListView.Items.Clear()
            If oDoc Is Nothing Then Return False
            OSW = oDoc.ConfigurationManager
            ' The first row is the file version, turned into text by GetVersionName.
            oListView.Items.Add("Version").SubItems.Add(myPDMSWdocumentMgr.mcDocument.GetVersionName(oDoc.GetVersion))
            Select Case myPDMSWdocumentMgr.mcDocument.GetDocumentTypeByName(stPath)
                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentPart
                    If OSW IsNot Nothing Then
                        If OSW.GetConfigurationCount > 0 Then
                            sConfiguration = OSW.GetActiveConfigurationName
                            oConfiguration = OSW.GetConfigurationByName(sConfiguration)
                            ' GetMassProperties returns an array and reports failure through
                            ' lScErr; the volume, area and mass rows read the array only when that
                            ' code is zero.
                            Shape1 = oConfiguration.GetMassProperties(lScErr)
                            oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg20", "", "", "", "", "")).SubItems.Add(oConfiguration.GetBodiesCount.ToString)
                            If lScErr = 0 Then
                                ' Elements 3, 4 and 5 are scaled by 1000, 100 and 1 to match the
                                ' dm3, dm2 and kg labels, each with at most two decimals; for
                                ' example, Shape1(3) = 0.0025 shows as 2.5 dm3.
                                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg21", "", "", "", "", "")).SubItems.Add(Format(Shape1(3) * 1000.0, "# ##0.## dm3"))
                                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg22", "", "", "", "", "")).SubItems.Add(Format(Shape1(4) * 100.0, "# ##0.## dm2"))
                                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg23", "", "", "", "", "")).SubItems.Add(Format(Shape1(5), "# ##0.## kg"))
                            End If
                        End If
                    End If
                    ' lScErr keeps its default 0 when no configuration was read, so these rows
                    ' still appear for a part without configurations; they are dropped only after
                    ' a failed mass-property call.
                    If lScErr = 0 Then
                        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg18", "", "", "", "", "")).SubItems.Add(oDoc.IsSmartComponentDocument.ToString)
                        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg19", "", "", "", "", "")).SubItems.Add(oDoc.ToolboxPart.ToString)
                    End If
                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentAssembly
                    If OSW IsNot Nothing Then
                        If OSW.GetConfigurationCount > 0 Then
                            sConfiguration = OSW.GetActiveConfigurationName
                            oConfiguration = OSW.GetConfigurationByName(sConfiguration)
                            Shape1 = oConfiguration.GetMassProperties(lScErr)
                            If lScErr = 0 Then
                                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg24", "", "", "", "", "")).SubItems.Add(Format(Shape1(3) * 1000.0, "# ##0.## dm3"))
                                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg25", "", "", "", "", "")).SubItems.Add(Format(Shape1(4) * 100.0, "# ##0.## dm2"))
                                oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg26", "", "", "", "", "")).SubItems.Add(Format(Shape1(5), "# ##0.## kg"))
                            End If
                        End If
                    End If
                    If lScErr = 0 Then
                        oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg18", "", "", "", "", "")).SubItems.Add(oDoc.IsSmartComponentDocument.ToString)
                    End If

                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing
                    ' Drawings get no mass properties, only sheet count and detached state.
                    oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg27", "", "", "", "", "")).SubItems.Add(oDoc.GetSheetCount.ToString)
                    oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg28", "", "", "", "", "")).SubItems.Add(oDoc.IsDetachedDrawing.ToString)
            End Select
            ' Added for every accepted type, after the type-specific rows.
            oListView.Items.Add(myPDMStandard.mcmyCAD.Traduction("msg29", "", "", "", "", "")).SubItems.Add(oDoc.GetHyperLinksCount.ToString)

            oDoc.CloseDoc()

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("DefineInfoSW", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try

    End Function
#End Region

    '------------------------------------
    '   DEFINE REFERENCES
    '------------------------------------        
#Region "References"
    ''' <summary>
    ''' Puts the folder of an existing file into the text box; for a path that does not exist, the
    ''' box keeps its previous text.
    ''' </summary>
    Public Sub References(ByVal stPath As String,
                          ByVal oTextBox As TextBox)
        If File.Exists(stPath) Then
            stPath = Path.GetDirectoryName(stPath)
            oTextBox.Text = stPath
        End If

    End Sub
#End Region

    '------------------------------------
    '   DEFINE WHERE USED SOLIDWORKS
    '------------------------------------        
#Region "DefineWhereUsed"
    ''' <summary>
    ''' Finds the files under stPathFolder that use the given part or assembly. Each one is listed
    ''' with a type label, its full path and the fixed msg35 text. Some formats are refused with a
    ''' warning, and drawings only get an information message. The progress bar is hidden again in
    ''' Finally.
    ''' </summary>
    Public Function DefineWhereUsed(ByVal olvWhereUsed As ListView,
                                    ByVal stPath As String,
                                    ByVal stPathFolder As String,
                                    ByVal swfpProgress As ProgressBar) As Boolean
        Try
            Dim oDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            Dim SearchOptObj As SolidWorks.Interop.swdocumentmgr.SwDMSearchOption
            Dim DepVars As String()
            Dim varFileName As String
            Dim stImage As String
            Dim iImage As Integer

            ' Opened before the extension check, so the refusing branch below has to close the
            ' document itself.
            oDoc = myPDMSWdocumentMgr.mcDocument.GetDocument(stPath, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)

            stImage = ""
            swfpProgress.Value = 0

            Select Case Path.GetExtension(stPath).ToUpper

                ' These formats are refused with a warning; Exit Function returns the default
                ' False and leaves the list showing its previous results.
                Case ".DXF", ".DWG", ".SLDLFP", ".PRTDOT", ".ASMDOT", ".DRWDOT"
                    MsgBox(myPDMStandard.mcmyCAD.Traduction("msg30", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                    If oDoc IsNot Nothing Then
                        oDoc.CloseDoc()
                    End If
                    Exit Function
            End Select

            olvWhereUsed.Items.Clear()
            olvWhereUsed.Refresh()
            If oDoc Is Nothing Then
                Exit Function
            End If
            Select Case Path.GetExtension(stPath).ToUpper

                Case ".SLDDRW"
                    ' No search is made for drawings; the document is still closed below.
                    MsgBox(myPDMStandard.mcmyCAD.Traduction("msg31", "", "", "", "", ""), MsgBoxStyle.Information)
                Case ".SLDPRT", ".SLDASM"
                    SearchOptObj = myPDMSWdocumentMgr.swDataManager.GetSearchOptionObject
                    ' The external-reference filter is added onto whatever filters the new search
                    ' option already carries rather than replacing them.
                    SearchOptObj.SearchFilters += SolidWorks.Interop.swdocumentmgr.SwDmSearchFilters.SwDmSearchExternalReference


                    ' The search is limited to the one folder passed in.
                    SearchOptObj.ClearAllSearchPaths()
                    SearchOptObj.AddSearchPath(stPathFolder)

                    DepVars = oDoc.WhereUsed(SearchOptObj)
                    swfpProgress.Visible = True
                    ' Set once after WhereUsed has returned; the bar is not advanced per result.
                    swfpProgress.Value = 1
                    If DepVars IsNot Nothing Then
                        For Each varFileName In DepVars
                            ' Each result gets a label and image from its document type: part 7,
                            ' assembly 8, drawing 9, anything else 10. The same mapping is
                            ' repeated in AllReferencesPDM and ReferencesExterne, so the image
                            ' list positions must stay the same for all three.
                            Select Case myPDMSWdocumentMgr.mcDocument.GetDocumentTypeByName(varFileName)
                                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentPart
                                    stImage = myPDMStandard.mcmyCAD.Traduction("msg32", "", "", "", "", "")
                                    iImage = 7
                                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentAssembly
                                    stImage = myPDMStandard.mcmyCAD.Traduction("msg33", "", "", "", "", "")
                                    iImage = 8
                                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing
                                    stImage = myPDMStandard.mcmyCAD.Traduction("msg34", "", "", "", "", "")
                                    iImage = 9
                                Case Else
                                    stImage = myPDMStandard.mcmyCAD.Traduction("msg34-1", "", "", "", "", "")
                                    iImage = 10
                            End Select
                            Dim NewItem As ListViewItem
                            NewItem = olvWhereUsed.Items.Add(stImage, iImage)
                            NewItem.SubItems.Add(varFileName)
                            NewItem.SubItems.Add(myPDMStandard.mcmyCAD.Traduction("msg35", "", "", "", "", ""))
                            swfpProgress.Refresh()
                            ' DoEvents lets the form repaint between rows, so a long result list
                            ' appears progressively.
                            Application.DoEvents()
                        Next
                    End If
            End Select
            oDoc.CloseDoc()

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("DefineWhereUsed", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        Finally
            ' Runs on every exit from the Try, including the early Exit Function paths, so the bar
            ' is hidden again whichever way the method leaves.
            swfpProgress.Visible = False
        End Try

    End Function
#End Region

    '------------------------------------
    '   DEFINE WHERE USED AND REFERENCES PDM
    '------------------------------------        
#Region "AllReferencesPDM"
    ''' <summary>
    ''' Fills two lists from PDM: oListViewRef with the files the document depends on, and
    ''' oListWhereUsed with the files that use it. Each row holds a type label, a path and the
    ''' current workflow state name. A path not found in the vault returns False with both lists
    ''' already cleared.
    ''' </summary>
    Public Function AllReferencesPDM(ByVal stPath As String,
                                    ByVal oListViewRef As ListView,
                                    ByVal oListWhereUsed As ListView, ByVal ovault As EPDM.Interop.epdm.IEdmVault10) As Boolean
        Try
            oListViewRef.Items.Clear()
            oListWhereUsed.Items.Clear()
            Dim listFileRef As New List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)
            Dim pdmfolder1 As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            Dim pdmfile As EPDM.Interop.epdm.IEdmFile5 = ovault.GetFileFromPath(stPath, pdmfolder1)

            If pdmfile Is Nothing Then
                Return False
            End If


            ' GetDependenciesDocument fills listFileRef in place; the file is passed wrapped
            ' together with its vault and folder as an ePDMFile.
            myPDMStandard.mcPdm.GetDependenciesDocument(New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(ovault, pdmfile, pdmfolder1),
                                                         ovault, listFileRef)

            Dim stImage As String = ""
            Dim iImage As Integer
            If Not listFileRef Is Nothing Then
                For Each FileRef As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile In listFileRef
                    Select Case myPDMSWdocumentMgr.mcDocument.GetDocumentTypeByName(FileRef.Name)
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentPart
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg32", "", "", "", "", "")
                            iImage = 7
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentAssembly
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg33", "", "", "", "", "")
                            iImage = 8
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg34", "", "", "", "", "")
                            iImage = 9
                        Case Else
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg34-1", "", "", "", "", "")
                            iImage = 10
                    End Select
                    Dim NewItem As ListViewItem
                    NewItem = oListViewRef.Items.Add(stImage, iImage)
                    NewItem.SubItems.Add(FileRef.FullPath)
                    ' CurrentState.Name is the name of the workflow state the referenced file is
                    ' in.
                    NewItem.SubItems.Add(FileRef.File.CurrentState.Name)
                Next

            End If


            ' Where-used is looked up by path rather than through the ePDMFile built above; each
            ' IEdmReference5 supplies the found path and the referencing file.
            Dim listFileWu As List(Of EPDM.Interop.epdm.IEdmReference5) = myPDMStandard.mcPdm.GetAllWhereUsedDocument(ovault, stPath, Nothing)

            If Not listFileWu Is Nothing Then
                For Each FileWu As EPDM.Interop.epdm.IEdmReference5 In listFileWu
                    Select Case myPDMSWdocumentMgr.mcDocument.GetDocumentTypeByName(FileWu.FoundPath)
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentPart
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg32", "", "", "", "", "")
                            iImage = 7
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentAssembly
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg33", "", "", "", "", "")
                            iImage = 8
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg34", "", "", "", "", "")
                            iImage = 9
                        Case Else
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg34-1", "", "", "", "", "")
                            iImage = 10
                    End Select
                    Dim NewItem As ListViewItem
                    NewItem = oListWhereUsed.Items.Add(stImage, iImage)
                    NewItem.SubItems.Add(FileWu.FoundPath)
                    NewItem.SubItems.Add(FileWu.File.CurrentState.Name)
                Next
            End If
            Return True

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AllReferencesPDM", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function
#End Region

    '------------------------------------
    '   REFERENCES EXTERNES
    '------------------------------------        
#Region "ReferencesExterne"
    ''' <summary>
    ''' Lists the external references of the document, searched for parts and assemblies in the
    ''' document's own folder, with a broken, intact or unknown status column. The filters are set
    ''' outright here, whereas DefineWhereUsed adds to the existing ones.
    ''' </summary>
    Public Function ReferencesExterne(ByVal stPath As String,
                                     ByVal oListView As ListView) As Boolean
        Try
            Dim oDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            Dim SearchOptObj As SolidWorks.Interop.swdocumentmgr.SwDMSearchOption
            Dim DepVars As Array
            Dim varFileName As String
            Dim stImage As String
            Dim iImage As Integer
            Dim cpt As Integer
            Dim Status As Object


            oDoc = myPDMSWdocumentMgr.mcDocument.GetDocument(stPath, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
            Status = Nothing
            stImage = ""
            oListView.Items.Clear()
            If oDoc Is Nothing Then Return False
            SearchOptObj = myPDMSWdocumentMgr.swDataManager.GetSearchOptionObject
            SearchOptObj.SearchFilters = SolidWorks.Interop.swdocumentmgr.SwDmSearchFilters.SwDmSearchForAssembly + SolidWorks.Interop.swdocumentmgr.SwDmSearchFilters.SwDmSearchForPart

            SearchOptObj.ClearAllSearchPaths()
            SearchOptObj.AddSearchPath(Path.GetDirectoryName(stPath))
            ' GetAllExternalReferences2 returns the names in DepVars and fills Status with one
            ' status per name, in the same order.
            DepVars = oDoc.GetAllExternalReferences2(SearchOptObj, Status)
            If DepVars IsNot Nothing Then
                For Each varFileName In DepVars
                    Select Case myPDMSWdocumentMgr.mcDocument.GetDocumentTypeByName(varFileName)
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentPart
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg32", "", "", "", "", "")
                            iImage = 7
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentAssembly
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg33", "", "", "", "", "")
                            iImage = 8
                        Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg34", "", "", "", "", "")
                            iImage = 9
                        Case Else
                            stImage = myPDMStandard.mcmyCAD.Traduction("msg34-1", "", "", "", "", "")
                            iImage = 10
                    End Select
                    Dim NewItem As ListViewItem
                    NewItem = oListView.Items.Add(stImage, iImage)
                    NewItem.SubItems.Add(varFileName)
                    ' cpt starts at 0 and advances once per name, so Status(cpt) belongs to
                    ' varFileName; for example, the second reference reads Status(1). Any other
                    ' status value leaves the third column empty.
                    Select Case CType(Status(cpt), SolidWorks.Interop.swdocumentmgr.SwDmReferenceStatus)
                        Case SolidWorks.Interop.swdocumentmgr.SwDmReferenceStatus.swDmReferenceStatusBroken
                            NewItem.SubItems.Add(myPDMStandard.mcmyCAD.Traduction("msg36", "", "", "", "", ""))
                        Case SolidWorks.Interop.swdocumentmgr.SwDmReferenceStatus.swDmReferenceStatusNotBroken
                            NewItem.SubItems.Add(myPDMStandard.mcmyCAD.Traduction("msg37", "", "", "", "", ""))
                        Case SolidWorks.Interop.swdocumentmgr.SwDmReferenceStatus.swDmReferenceStatusUnknown
                            NewItem.SubItems.Add(myPDMStandard.mcmyCAD.Traduction("msg38", "", "", "", "", ""))
                        Case Else
                    End Select
                    cpt = cpt + 1
                Next
            End If
            oDoc.CloseDoc()

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("ReferencesExterne", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function
#End Region

    '------------------------------------
    '   EDRAWING LIST
    '------------------------------------        
#Region "DefineEdrawingList"
    ''' <summary>
    ''' Fills the combo with configuration names for parts and assemblies, or sheet names for
    ''' drawings, and hides it when there is nothing to choose. Native .SLDPRT, .SLDASM, .PRTDOT and
    ''' .ASMDOT files produce no list, and native drawings read sheet names from the document.
    ''' eDrawings files read names from the viewer control, which must already hold that file. These
    ''' branches run only when GetDocumentTypeByName classifies the path as a part, assembly or
    ''' drawing.
    ''' </summary>
    Public Function DefineEdrawingList(ByRef oListEdrawing As ComboBox,
                                  ByVal stPath As String,
                                  ByRef oEdrawingControl As EModelView.EModelViewControl) As Boolean
        Try
            Dim oDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            Dim VarNames As String()
            Dim VarName As String
            oDoc = myPDMSWdocumentMgr.mcDocument.GetDocument(stPath, True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
            VarNames = Nothing
            Select Case myPDMSWdocumentMgr.mcDocument.GetDocumentTypeByName(stPath)
                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentPart,
                    SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentAssembly
                    Select Case Path.GetExtension(stPath).ToUpper

                        Case ".SLDPRT", ".SLDASM", ".PRTDOT", ".ASMDOT"
                            ' A native file that cannot be opened leaves the combo unchanged and
                            ' returns the default False.
                            If oDoc Is Nothing Then
                                Exit Function
                            End If
                            VarNames = Nothing
                        Case ".EPRT", ".EASM"
                            ' Example: ConfigurationCount 3 gives VarNames(0 To 2), filled with
                            ' the names at indexes 0, 1 and 2. A count of 0 leaves VarNames
                            ' Nothing and the loop does not run, so the combo is hidden.
                            Dim iCount As Integer = oEdrawingControl.ConfigurationCount
                            If iCount > 0 Then
                                ReDim VarNames(iCount - 1)
                            End If
                            For i As Integer = 0 To iCount - 1
                                VarNames(i) = oEdrawingControl.ConfigurationName(i)
                            Next

                    End Select

                Case SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentDrawing
                    Select Case Path.GetExtension(stPath).ToUpper

                        Case ".SLDDRW", ".DRWDOT"
                            If oDoc Is Nothing Then
                                Exit Function
                            End If
                            ' Sheet names come straight from the drawing document.
                            VarNames = oDoc.GetSheetNames
                        Case ".EDRW"
                            Dim iCount As Integer = oEdrawingControl.SheetCount

                            If iCount > 0 Then
                                ReDim VarNames(iCount - 1)
                            End If
                            For i As Integer = 0 To iCount - 1
                                VarNames(i) = oEdrawingControl.SheetName(i)
                            Next


                    End Select

            End Select

            oListEdrawing.Items.Clear()
            ' VarNames is Nothing for native parts and assemblies and for an eDrawings count of
            ' zero, which hides the combo; otherwise the first name is selected.
            If Not VarNames Is Nothing Then
                For Each VarName In VarNames
                    oListEdrawing.Items.Add(VarName)
                Next
                oListEdrawing.SelectedIndex = 0
                oListEdrawing.Visible = True
            Else
                oListEdrawing.Visible = False
            End If
            ' The eDrawings branches never check oDoc, so it can be Nothing here and closing is
            ' guarded.
            If Not oDoc Is Nothing Then
                oDoc.CloseDoc()
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("DefineEdrawingList", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function
#End Region

    '------------------------------------
    '   EVIEWER
    '------------------------------------        
#Region "EdrawingView"
    ''' <summary>
    ''' Shows a file in the eDrawings control and switches to a configuration or sheet by index. The
    ''' current document is replaced only when the control holds a different file name, so repeated
    ''' calls for the same file just change the view. A negative index opens the file without
    ''' switching, and extensions not listed below keep their default view.
    ''' </summary>
    Public Function EdrawingView(ByVal oEDrawingView As EModelView.EModelViewControl, ByVal inConfiguration As Integer, ByVal stPath As String) As Boolean
        If File.Exists(stPath) AndAlso oEDrawingView IsNot Nothing Then
            Try
                If oEDrawingView.FileName <> stPath Then
                    oEDrawingView.CloseActiveDoc("")
                    oEDrawingView.OpenDoc(stPath, False, False, True, "")
                End If
                ' For .EPRT, .EASM and .EDRW, DefineEdrawingList lists names from this same
                ' control in index order, so position n in that list corresponds to index n here.
                If inConfiguration >= 0 Then
                    Select Case Path.GetExtension(stPath).ToUpper
                        Case ".SLDPRT"
                            oEDrawingView.ShowConfiguration(inConfiguration)
                        Case ".SLDASM"
                            oEDrawingView.ShowConfiguration(inConfiguration)
                        Case ".SLDDRW"
                            ' Drawings switch sheets rather than configurations, using the same
                            ' index.
                            oEDrawingView.ShowSheet(inConfiguration)
                        Case ".EPRT"
                            oEDrawingView.ShowConfiguration(inConfiguration)
                        Case ".EASM"
                            oEDrawingView.ShowConfiguration(inConfiguration)
                        Case ".EDRW"
                            oEDrawingView.ShowSheet(inConfiguration)
                    End Select
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("EdrawingView", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End If
    End Function
#End Region

    '------------------------------------
    '   ADD FILE TO THE FILE LIST
    '------------------------------------        
#Region "AddFileToList"
    ''' <summary>
    ''' Keeps the combo as a most-recent-first list of supported files. The new path goes to the
    ''' top, an earlier copy of it is dropped, and the other entries keep their order; for example,
    ''' items B, A, C plus A give A, B, C. Unsupported extensions leave the combo untouched, and the
    ''' list has no length limit.
    ''' </summary>
    Public Function AddFileToList(ByVal oComboBox As ComboBox, ByVal stPathName As String) As Boolean
        Try
            Dim ListFilePath As New List(Of String)
            Dim stFilePath As String
            Select Case Path.GetExtension(stPathName).ToUpper

                Case ".SLDPRT", ".SLDASM", ".SLDDRW",
                 ".EPRT", ".EASM", ".EDRW",
                  ".DXF", ".DWG", ".SLDLFP",
                   ".PRTDOT", ".ASMDOT", ".DRWDOT",
                   ".3DXML", ".EDW", ".STL", ".PRT", ".XPR", ".ASM", ".XAS", ".CAL", ".CT1"
                    ' Tag reads Wait while the items are rebuilt and is reset to an empty string
                    ' before Text is set.
                    oComboBox.Tag = "Wait"
                    ListFilePath.Add(stPathName)
                    ' Items are read back as String, so the combo must hold only path strings.
                    For Each stFilePath In oComboBox.Items
                        If stFilePath <> stPathName Then
                            ListFilePath.Add(stFilePath)
                        End If
                    Next
                    oComboBox.Items.Clear()
                    For Each stFilePath In ListFilePath
                        oComboBox.Items.Add(stFilePath)
                    Next
                    oComboBox.Tag = ""
                    ' Setting Text after the rebuild shows the new path, which is now the first
                    ' item.
                    oComboBox.Text = stPathName
            End Select
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("AddFileToList", False, Nothing)
            myPDMStandard.myCAD_WriteInLog(Err.ToString, False, Nothing)
        End Try
    End Function
#End Region

    '------------------------------------
    '   DEFINE VALID FILETYPE
    '------------------------------------        
#Region "isValideFile"
    ''' <summary>
    ''' Accepts a path by its extension, compared in upper case so .sldprt and .SLDPRT both match.
    ''' An existing hidden file is rejected first. A path that does not exist skips the attribute
    ''' check and is judged on its extension alone. The accepted extensions are the same set
    ''' AddFileToList takes.
    ''' </summary>
    Public Function isValideFile(ByVal stPathName As String) As Boolean
        Dim FileExt As String = Path.GetExtension(stPathName).ToUpper()
        ' The bitwise And isolates the Hidden flag, so a file that is both hidden and read-only
        ' still counts as hidden.
        If File.Exists(stPathName) AndAlso (File.GetAttributes(stPathName) And FileAttributes.Hidden) = FileAttributes.Hidden Then
            Return False
        End If

        Select Case FileExt
            Case ".DXF", ".DWG", ".SLDLFP", ".PRTDOT", ".ASMDOT", ".DRWDOT"
                Return True
            Case ".SLDPRT", ".SLDASM", ".SLDDRW"
                Return True
            Case ".EPRT", ".EASM", ".EDRW", ".3DXML", ".EDW", ".STL", ".PRT", ".XPR", ".ASM", ".XAS", ".CAL", ".CT1"
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

    '------------------------------------
    '   Get Info custom property SolidWorks Application
    '------------------------------------        
#Region "GetPropertiesPathName"
    ''' <summary>
    ''' Finds the properties.txt that holds custom property names. When a Software\SolidWorks key
    ''' exists, the Custom Property Folders value of the newest version key is combined with
    ''' properties.txt. That path is returned only if the file exists; otherwise properties.txt in
    ''' the startup folder is returned. An exception returns an empty string.
    ''' </summary>
    Public Function GetPropertiesPathName() As String
        Try
            Dim PropFilePath As String = ""

            If myPDMStandard.mcRegister.KeyExist(False, "Software\SolidWorks") Then
                ' Counts down from next year to 2003 and stops at the first version key present,
                ' so the newest version key wins; with keys for two versions, only the higher one
                ' is used.
                For version As Integer = Now.Year + 1 To 2003 Step -1
                    If myPDMStandard.mcRegister.KeyExist(False, "Software\SolidWorks\SolidWorks " & version) Then
                        PropFilePath = Path.Combine(myPDMStandard.mcRegister.GetValue(False, "Software\SolidWorks\SolidWorks " & version & "\ExtReferences", "Custom Property Folders"), "properties.txt")
                        Exit For
                    End If
                Next version
            Else
                PropFilePath = Path.Combine(Application.StartupPath, "properties.txt")
            End If

            ' PropFilePath stays empty when no version key is found, and File.Exists rejects it,
            ' so that case also falls back to the startup folder.
            If File.Exists(PropFilePath) Then
                Return PropFilePath
            Else
                Return Path.Combine(Application.StartupPath, "properties.txt")
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("GetPropertiesPathName", False, Nothing)
            myPDMStandard.myCAD_WriteInLog(Err.ToString, False, Nothing)
            Return ""
        End Try
    End Function
#End Region
End Class

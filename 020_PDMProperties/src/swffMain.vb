' Builds and applies a numbered list of property rows, each made of a name ComboBox, a
' ucConcatFileName value control and a CheckBox, then hands the checked rows to a background
' BatchThread that processes the files chosen in SelectFilesAndFolders. Rows are located purely by
' control name: row n uses "swftbPropertyName", "UcConcatFileName" or "swfcbPropertyCheck" plus n
' formatted as three digits. Row 001 comes from the designer, and
' swfnudNumberProperties_ValueChanged creates or disposes the others, so every filler sets the
' count first and fetches controls afterwards. Rows can be filled from an XML favourite, a
' worksheet, a vault file's data card or a dynamic list group. Load must run first to create
' myCADStandard, and Shown must run next to obtain edmVault, because almost every handler uses
' both without a null check.
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports telnoLia

''' <summary>
''' Main form. The public progress and end methods, together with the public fields, are reachable
''' by any object that is given Me, as BatchThread is when Apply creates it.
''' </summary>
Public Class swffMain

#Region " Member "

#Region " Class "
    ''' <summary>
    ''' Worker object created anew on each Apply run. It receives this form, the file lists, the
    ''' options and the property pairs.
    ''' </summary>
    Private ClassBatchThread As BatchThread
#End Region

#Region " Thread "
    ''' <summary>
    ''' Thread that runs ClassBatchThread.ProcessFilesPDM. Quit aborts it while it is running, and
    ''' EndTreatment sets it back to Nothing.
    ''' </summary>
    Private BackgroundThread As System.Threading.Thread
#End Region

#Region " Collection "
    ''' <summary>
    ''' Every file collected by SelectFilesAndFolders for the current Apply run, whatever its
    ''' FileStatus.
    ''' </summary>
    Private clAllFiles As List(Of telnoLia.InfoFile) = New List(Of telnoLia.InfoFile)
    ''' <summary>
    ''' Files whose FileStatus is 0. Under a free licence this becomes the first 50 entries of
    ''' clAllFiles.
    ''' </summary>
    Private clSuccessFiles As List(Of telnoLia.InfoFile) = New List(Of telnoLia.InfoFile)
    ''' <summary>
    ''' Files whose FileStatus is 1. Files with any other status go into neither list.
    ''' </summary>
    Private clNoUsedFiles As List(Of telnoLia.InfoFile) = New List(Of telnoLia.InfoFile)
    ''' <summary>
    ''' Flat collection of alternating items: a property name, then its value text joined to the
    ''' row's IDCounter by a separator character. Its count is therefore twice the number of rows
    ''' that are used.
    ''' </summary>
    Private clAllStandardProperties As New Collection
#End Region

#Region " Var "
    ''' <summary>
    ''' Created in swffMain_Load from the language argument. Handlers that run before Load would
    ''' find it Nothing.
    ''' </summary>
    Public myCADStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Report for one Apply run. It is created just before the thread starts and closed in
    ''' EndTreatment.
    ''' </summary>
    Public myPDMReport As myPDMStandard2013.myPDMReport.MyReport
    ''' <summary>
    ''' Language index parsed from the "language:=" command-line argument. Val yields 0 when that
    ''' argument is absent or not numeric.
    ''' </summary>
    Private intLangue As Integer
    ''' <summary>
    ''' Passed as the XML report argument when MyReport is constructed. Nothing in this class
    ''' assigns it afterwards.
    ''' </summary>
    Private stXmlRapport As String = ""
    ''' <summary>
    ''' Connector created in swffMain_Shown. It supplies edmVault, vault lookup by path and
    ''' automatic login.
    ''' </summary>
    Public myCADEpdm As telnoLia.ePDMConnecteur
    ''' <summary>
    ''' Current vault. It is set in Shown and replaced whenever SelectFilesAndFolders raises
    ''' SendVault.
    ''' </summary>
    Public edmVault As EPDM.Interop.epdm.IEdmVault11
    ''' <summary>
    ''' Option snapshot refreshed by GetSettings on Load and before each Apply run, then handed to
    ''' BatchThread.
    ''' </summary>
    Private clOptions As New ProcessOptions
    ''' <summary>
    ''' Vault name taken from the "View:=" argument and updated by SendVault. When empty,
    ''' swfbOpenDocument_Click uses the Windows file dialogs instead of the vault's browse dialogs.
    ''' </summary>
    Private View As String
#End Region

#End Region

    ''' <summary>
    ''' Visual styles are enabled before InitializeComponent, so the designer controls are created
    ''' with them already active.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Application.EnableVisualStyles()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Progress Bar "

    ''' <summary>
    ''' The progress bar's visibility doubles as the busy state. Showing it switches to the wait
    ''' cursor and disables Options and the page; hiding it restores both.
    ''' </summary>
    Private Sub swfpbJauge_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfpbJauge.VisibleChanged
        ' Value is reset on every show and hide, so each new operation starts from an empty bar.
        swfpbJauge.Value = 0
        If Not swfpbJauge.Visible = True Then
            Me.Cursor = Cursors.Default
            ControlsEnabled(True)
        Else
            Me.Cursor = Cursors.WaitCursor
            ControlsEnabled(False)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Keeps the row controls in step with the requested count. The Tag of swfnudNumberProperties
    ''' holds the highest row index that exists; an unset Tag converts to 0. For example, going from
    ''' 3 to 5 rows creates rows 004 and 005 and leaves Tag at 5. Going from 3 down to 2 disposes
    ''' every control whose name ends in 003 and sets Tag to 2, so a later increase rebuilds row 3.
    ''' </summary>
    Private Sub swfnudNumberProperties_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfnudNumberProperties.ValueChanged

        ' Does nothing until Load has created myCADStandard, so value changes made before that
        ' point create no rows.
        If myCADStandard Is Nothing = False Then

            Dim MyCollection As New Collection
            Dim data As String
            Dim inIndex As Integer = 0
            Dim inStepLine As Integer = 0

            ' Vertical spacing in pixels between rows, read from the frmMain settings with "40" as
            ' the default argument. Row n sits (n-1) steps below row 001.
            inStepLine = CInt(myCADStandard.mcmyCAD.GetXMLSetting("frmMain", "swfnudStepLine.Value", "40", "", "", ""))

            ' Snapshot of row 001's name list, copied into every new ComboBox. With no items the
            ' bound is -1, which gives an empty array.
            Dim AListPropertyNames(swftbPropertyName001.Items.Count - 1) As String
            Dim inLastPosition As Integer = 0
            Try
                For Each obj As Object In swftbPropertyName001.Items

                    AListPropertyNames(inIndex) = CStr(obj)

                    inIndex = inIndex + 1

                Next

                ' Only direct children of the two panels are scanned. A control counts as part of
                ' a row when the last three characters of its name are numeric; for example,
                ' Label11 ends in "l11" and is ignored.
                For Each Ctrl As Control In GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})

                    data = Strings.Right(Ctrl.Name, 3)
                    If IsNumeric(data) Then
                        ' Marks for removal every control of a row above the new count.
                        ' inLastPosition records the highest row index that currently exists.
                        If CInt(data) > swfnudNumberProperties.Value Then
                            MyCollection.Add(Ctrl)
                        End If
                        If inLastPosition < CInt(data) Then
                            inLastPosition = CInt(data)
                        End If
                    End If
                Next

                ' Disposing a control removes it from its panel. Tag is set to the new count only
                ' when something was removed.
                For Each obj As Object In MyCollection
                    CType(obj, Control).Dispose()
                    swfnudNumberProperties.Tag = swfnudNumberProperties.Value
                Next

                ' Shows the progress bar only when at least two rows have to be added. For
                ' example, with rows up to 001 a new value of 3 shows it, and a value of 2 does
                ' not.
                If (inLastPosition + 1) < swfnudNumberProperties.Value Then
                    swfpbJauge.Visible = True
                    swfpbJauge.Maximum = swfnudNumberProperties.Value
                End If

                If swfnudNumberProperties.Value > 1 Then
                    ' Starts at 2 because row 001 is always present. Only indexes above Tag
                    ' produce new controls, so rows that already exist keep their content.
                    For inIndex = 2 To swfnudNumberProperties.Value
                        ' "00#" pads to three digits, for example 7 gives "007" and 12 gives
                        ' "012", which matches the suffix the name-based lookups expect.
                        data = Format(inIndex, "00#")
                        If swfpbJauge.Visible = True Then
                            swfpbJauge.Value = inIndex
                        End If
                        ' Tag is raised by one per created row (see below), so this test stays
                        ' true for every remaining index in the loop.
                        If CInt(swfnudNumberProperties.Tag) < inIndex Then
                            Dim oCheckBox As New CheckBox
                            Dim oComboBox As New ComboBox
                            Dim oTextBox As New TextBox
                            Dim ucName As New myPDMStandard2013.ucConcatFileName
                            Dim oButton As New Button

                            ' Controls stay hidden while their parent, position and size are set,
                            ' then are shown. Each copies its layout from the row 001 counterpart;
                            ' the CheckBox is raised 3 pixels, so row 3 with a step of 40 lands at
                            ' the row 001 top + 77.
                            oCheckBox.Visible = False
                            oCheckBox.Name = "swfcbPropertyCheck" & data
                            oCheckBox.Parent = SplitContainer1.Panel1
                            oCheckBox.Text = inIndex
                            oCheckBox.AutoSize = swfcbPropertyCheck001.AutoSize
                            oCheckBox.CheckAlign = swfcbPropertyCheck001.CheckAlign
                            oCheckBox.Top = swfcbPropertyCheck001.Top + (inStepLine * (inIndex - 1)) - 3
                            oCheckBox.Left = swfcbPropertyCheck001.Left
                            oCheckBox.Width = swfcbPropertyCheck001.Width
                            oCheckBox.Anchor = swfcbPropertyCheck001.Anchor
                            oCheckBox.Visible = True

                            ucName.Visible = False
                            ucName.Name = "UcConcatFileName" & data
                            ucName.Parent = SplitContainer1.Panel2
                            ucName.Top = UcConcatFileName001.Top + (inStepLine * (inIndex - 1))
                            ucName.Left = UcConcatFileName001.Left
                            ucName.Anchor = UcConcatFileName001.Anchor
                            ucName.Width = UcConcatFileName001.Width
                            ucName.Anchor = UcConcatFileName001.Anchor
                            ' Value controls are loaded against whichever vault is current when
                            ' the row is created. SendVault reloads them when the vault changes.
                            ucName.loadData(edmVault, myCADStandard.iLanguage)
                            ucName.Visible = True
                            ucName.mcShowFirstSonVar = True
                            ucName.mcShowFixValue = True
                            ucName.mcShowListCounter = True
                            ucName.mcShowPDMVar = True
                            ucName.mcShowPDMVarFolder = True
                            ucName.mcShowSysVar = True

                            oComboBox.Visible = False
                            oComboBox.Name = "swftbPropertyName" & data
                            oComboBox.Parent = SplitContainer1.Panel1
                            oComboBox.Top = swftbPropertyName001.Top + (inStepLine * (inIndex - 1))
                            oComboBox.Left = swftbPropertyName001.Left
                            oComboBox.Width = swftbPropertyName001.Width
                            oComboBox.Anchor = swftbPropertyName001.Anchor
                            ' The names are copied at creation time, so later additions to row
                            ' 001's list do not reach rows that already exist.
                            oComboBox.Items.AddRange(AListPropertyNames)
                            oComboBox.Visible = True

                            ' Keeps Tag equal to the highest index created so far, which the
                            ' shrink and grow logic relies on.
                            swfnudNumberProperties.Tag = CInt(swfnudNumberProperties.Tag) + 1

                            ' WithEvents attaches the helper's handlers to the new ComboBox, so
                            ' the ComboBox's event holds the helper even though no field keeps it.
                            Dim oEventTextChange As New EventTextChange(oCheckBox)
                            oEventTextChange.swEventComboBox = oComboBox

                            Dim oEventButton As New EventButton(oComboBox, oTextBox)
                            oEventButton.swEventsButton = oButton

                        End If

                    Next
                End If

                ' Keeps Label11 behind the newly added row controls.
                Label11.SendToBack()
                ' Resizes the split container to fit all rows. For example, a row 001 top of 10, a
                ' step of 40 and 5 rows gives 10 + 200 + 12 = 222.
                SplitContainer1.Height = UcConcatFileName001.Top + (inStepLine * CInt(swfnudNumberProperties.Value)) + 12
                ' Hiding the bar also re-enables the controls through swfpbJauge_VisibleChanged.
                swfpbJauge.Visible = False

            Catch ex As Exception
                ' Errors are logged and the log is flagged on the title control; rows created
                ' before the error stay in place.
                myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                swftTitle.mcShowLog = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Aborts the batch thread when it is in the Running state, then closes the form and ends the
    ''' process. The Finally block repeats the close and end, so the application also terminates
    ''' after an error message.
    ''' </summary>
    Private Sub swfbQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbQuit.Click
        Try

            If Not BackgroundThread Is Nothing Then
                If BackgroundThread.ThreadState = System.Threading.ThreadState.Running Then
                    BackgroundThread.Abort()
                End If
            End If

            Me.Close()

            End

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Close()
            End
        End Try
    End Sub

#Region "Favoris"
    ''' <summary>
    ''' Writes the first inNumber rows to an XML favourite. Under the root from CreateSaveFile it
    ''' adds a Quantity node and one PropertyNNN node per row with Name, Value and Checked
    ''' attributes. Returns False and writes nothing unless at least one row is checked and has a
    ''' non-empty name. For example, inNumber 2 with only row 1 checked as "Title" still saves
    ''' Property001 and Property002.
    ''' </summary>
    Public Function SaveFavoris(ByVal stPathName As String, ByVal inNumber As Integer, ByVal oForm As swffMain, ByVal oControls As List(Of Control)) As Boolean
        Dim MyDocument As Xml.XmlDocument = myCADStandard.mcmyCAD.CreateSaveFile(Application.ProductName, Application.ProductVersion)
        Dim myRootNode As Xml.XmlNode = MyDocument.FirstChild
        Dim myGroupe As Panel = oForm.swfpGroupe
        Dim myNode As Xml.XmlNode
        Dim myAttribut As Xml.XmlAttribute
        Dim myAttribut2 As Xml.XmlAttribute
        Dim myAttribut3 As Xml.XmlAttribute
        Dim inIndex As Integer
        Dim data As String
        Dim cbProperty As ComboBox
        Dim ucProperty As ucConcatFileName
        Dim cbPropertyChecked As CheckBox
        Dim stbAll As Boolean = False

        Try

            ' The node count lets LoadFavoris set the row count before it reads the rows.
            myNode = MyDocument.CreateNode(Xml.XmlNodeType.Element, "Quantity", "")
            myNode.InnerText = inNumber.ToString
            myRootNode.AppendChild(myNode)

            ' Every row from 1 to inNumber must exist in oControls. A missing one yields Nothing,
            ' and the following property access is caught, so the function returns False.
            For inIndex = 1 To inNumber

                data = Format(inIndex, "00#")
                cbProperty = GetControlByName("swftbPropertyName" & data, oControls)
                ucProperty = GetControlByName("UcConcatFileName" & data, oControls)
                cbPropertyChecked = GetControlByName("swfcbPropertyCheck" & data, oControls)

                ' Node names carry the same three-digit suffix as the controls, which LoadFavoris
                ' uses to match them back.
                myNode = MyDocument.CreateNode(Xml.XmlNodeType.Element, "Property" & data, "")
                myAttribut = MyDocument.CreateAttribute("Name")
                myAttribut.Value = cbProperty.Text
                myAttribut2 = MyDocument.CreateAttribute("Value")
                myAttribut2.Value = ucProperty.TextValue
                myAttribut3 = MyDocument.CreateAttribute("Checked")
                myAttribut3.Value = cbPropertyChecked.Checked.ToString

                myNode.Attributes.Append(myAttribut)
                myNode.Attributes.Append(myAttribut2)
                myNode.Attributes.Append(myAttribut3)

                myRootNode.AppendChild(myNode)

                ' A single checked row with a name is enough to allow the save.
                If cbPropertyChecked.Checked = True AndAlso Not cbProperty.Text = "" Then
                    stbAll = True
                End If

            Next

            ' An existing file is deleted before saving. If it is still present after the delete,
            ' the message is shown and Exit Function returns the default False.
            If stbAll Then
                'Check if already exist.
                If System.IO.File.Exists(stPathName) Then
                    System.IO.File.Delete(stPathName)
                    If System.IO.File.Exists(stPathName) Then
                        MsgBox(myCADStandard.mcmyCAD.Traduction2("msg009", "", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                End If
                MyDocument.Save(stPathName)
            Else
                ' No checked, named row: nothing is written and the caller receives False.
                myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg049", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, oForm, "")
                Return False
            End If

        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Restores rows from a favourite written by SaveFavoris. Returns False for a missing file, an
    ''' empty document, a Quantity of 0 or less, or any error. In that last case the group panel is
    ''' shown again and the progress bar is hidden. Unless blSettingMode is set, the path is stored
    ''' in swfbSave.Tag, which then preselects the file in the Save and Load dialogs.
    ''' </summary>
    Public Function LoadFavoris(ByVal stPathName As String, ByVal oForm As swffMain, Optional ByVal blSettingMode As Boolean = False) As Boolean
        Dim stTextCheck As String
        If Not System.IO.File.Exists(stPathName) Then Return False
        Dim MyXDoc As New Xml.XmlDocument()
        Dim myControlGroup As Panel = oForm.swfpGroupe

        Try

            MyXDoc.Load(stPathName)

            Dim myElement As Xml.XmlElement = MyXDoc.DocumentElement

            If Not myElement Is Nothing Then

                ' A document without a Quantity node makes the parse throw, which is handled by
                ' the catch below.
                Dim oNode As Xml.XmlNode = myElement.SelectSingleNode("Quantity")
                Dim inNumber As Integer = Integer.Parse(oNode.InnerText)

                If inNumber <= 0 Then Return False

                ' The group panel is hidden while the rows are filled, and the progress bar is
                ' sized to the row count.
                oForm.swfpGroupe.Visible = False
                oForm.swfpbJauge.Visible = True
                oForm.swfpbJauge.Maximum = inNumber
                ' Setting the count runs swfnudNumberProperties_ValueChanged, which creates the
                ' rows; NumericUpDown throws when the count exceeds Maximum. The controls are
                ' therefore collected only afterwards.
                oForm.swfnudNumberProperties.Value = inNumber

                Dim oCollectionControl As List(Of Control) = GetControls(New Control() {oForm.SplitContainer1.Panel1, oForm.SplitContainer1.Panel2})

                For inIndex As Integer = 1 To inNumber
                    ' Lets the form process pending messages between rows during a long load.
                    Application.DoEvents()
                    Dim sufix As String = Format(inIndex, "00#")

                    Dim cbProperty As ComboBox = GetControlByName("swftbPropertyName" & sufix, oCollectionControl)
                    Dim ucProperty As ucConcatFileName = GetControlByName("UcConcatFileName" & sufix, oCollectionControl)

                    ' Looks for the three-digit node name first and falls back to the last two
                    ' digits, so a row 5 also matches a node named Property05.
                    oNode = myElement.SelectSingleNode("Property" & sufix)
                    If oNode Is Nothing Then
                        oNode = myElement.SelectSingleNode("Property" & Strings.Right(sufix, 2))
                    End If

                    cbProperty.Text = oNode.Attributes("Name").Value
                    ucProperty.TextValue = oNode.Attributes("Value").Value
                    ' The Checked attribute is optional; when it is missing, the row's check box
                    ' keeps its current state.
                    If Not oNode.Attributes("Checked") Is Nothing Then
                        stTextCheck = oNode.Attributes("Checked").Value
                        DirectCast(GetControlByName("swfcbPropertyCheck" & sufix, oCollectionControl), CheckBox).Checked = CBool(stTextCheck)
                    End If

                    oForm.swfpbJauge.Value = inIndex
                Next

                oForm.swfpGroupe.Visible = True

                ' In setting mode the remembered favourite path is left unchanged.
                If Not blSettingMode Then
                    oForm.swfbSave.Tag = stPathName
                End If

            Else
                Return False
            End If

        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            oForm.swfpGroupe.Visible = True
            oForm.swfpbJauge.Visible = False
            Return False
        End Try

        oForm.swfpbJauge.Visible = False

        Return True
    End Function

    ''' <summary>
    ''' Linear, case-sensitive search for the first control whose Name matches exactly. Returns
    ''' Nothing when there is none; callers that cast the result then fail on a missing row.
    ''' </summary>
    Public Function GetControlByName(ByRef stName As String, ByRef oControls As List(Of Control)) As Control

        For Each oCtl As Control In oControls
            If oCtl.Name = stName Then
                Return oCtl
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Collects only the direct children of each parent, not nested controls. Row controls are
    ''' placed directly on the two panels, so this is enough for the name lookups.
    ''' </summary>
    Public Function GetControls(ByVal oParents() As Control) As List(Of Control)
        Dim listControls As List(Of Control) = New List(Of Control)
        For Each oCtrlParent As Control In oParents
            For Each child As Control In oCtrlParent.Controls
                listControls.Add(child)
            Next
        Next
        Return listControls
    End Function

    ''' <summary>
    ''' Preselects the last favourite path held in swfbSave.Tag when that file still exists. The
    ''' save covers every row up to the current count.
    ''' </summary>
    Private Sub swfbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbSave.Click
        Try
            myCADStandard.myCAD_WriteInLog("Save favorite", False, Nothing)
            ' The Tag is Nothing until a favourite has been loaded; File.Exists returns False for
            ' it, so no path is preselected.
            Dim stPathName As String = swfbSave.Tag

            If File.Exists(stPathName) Then
                swfsfdSave.FileName = stPathName
                swfsfdSave.InitialDirectory = System.IO.Path.GetDirectoryName(stPathName)
            End If

            swfsfdSave.Filter = myCADStandard.mcmyCAD.Traduction2("msg004", "", "", "", "", "", "")
            If swfsfdSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' On failure TopMost is cleared before the message and is not restored afterwards.
                If Not SaveFavoris(swfsfdSave.FileName, CInt(swfnudNumberProperties.Value), Me, GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})) Then
                    Me.TopMost = False
                    MsgBox(myCADStandard.mcmyCAD.Traduction2("msg005", "", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("swfbSave_Click", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same remembered path as Save. A successful load then stores the new path, because
    ''' setting mode is off.
    ''' </summary>
    Private Sub swfbLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbLoad.Click
        Try
            myCADStandard.myCAD_WriteInLog("Open favorite", False, Nothing)

            Dim stPathName As String = swfbSave.Tag
            If File.Exists(stPathName) Then
                swfofdOpen.FileName = stPathName
                swfofdOpen.InitialDirectory = System.IO.Path.GetDirectoryName(stPathName)
            End If

            swfofdOpen.Filter = myCADStandard.mcmyCAD.Traduction2("msg004", "", "", "", "", "", "")
            If swfofdOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then

                If Not LoadFavoris(swfofdOpen.FileName, Me, False) Then
                    Me.TopMost = False
                    MsgBox(myCADStandard.mcmyCAD.Traduction2("msg006", "", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("swfbLoad_Click", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' TopMost is turned off while the modal options dialog is open and restored afterwards.
    ''' Changes made there are picked up by the GetSettings call in the next Apply run.
    ''' </summary>
    Private Sub swfbOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOptions.Click
        Dim bl As Boolean = Me.TopMost
        Me.TopMost = False
        myCADStandard.myCAD_WriteInLog("Open options", False, Nothing)

        Dim frmoptions As New frmOptions(myCADStandard, intLangue)
        myCADStandard.mcmyCAD.TraductionsForm(frmoptions, frmoptions, Nothing)

        frmoptions.ShowDialog()

        Me.TopMost = bl

    End Sub

    ''' <summary>
    ''' Opens the help file from the application folder with ShellFile, or shows msg050 when the
    ''' file is not there. F1 in swffMain_KeyDown calls this handler as well.
    ''' </summary>
    Private Sub swfbHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbHelp.Click
        Dim stPdf As String = IO.Path.Combine(Application.StartupPath, "myPDMtools_FR.chm")
        If System.IO.File.Exists(stPdf) Then
            myCADStandard.mcStandard.ShellFile(stPdf, "")
        Else
            myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg050", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, "")
        End If
    End Sub
#End Region 'Favoris


#Region " Apply "

    ''' <summary>
    ''' Validates the selection, licence and rows, then starts the background run. The order is:
    ''' collect the files, log in to the vault of the first file if needed, check registration (a
    ''' free licence keeps only 50 files), refresh the options, build the name/value pairs from the
    ''' checked rows, create the report and start BatchThread. Each failed check shows a message and
    ''' returns before any thread starts.
    ''' </summary>
    Private Sub swfbApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbApply.Click
        Dim stbName As String
        Dim swcbCheck As CheckBox
        Dim blCheck As Boolean
        Dim inProperty As Integer

        Try

            Dim myGroupe As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})

            myCADStandard.myCAD_WriteInLog("Apply properties", False, Nothing)

            ' The previous run's list is cleared before GetAllFiles supplies a new one.
            clAllFiles.Clear()

            'Collect the selected files
            swflComments.Text = myCADStandard.mcmyCAD.Traduction2("msg023", "", "", "", "", "", "")
            clAllFiles = Me.SelectFilesAndFolders.GetAllFiles()

            SelectFilesAndFolders.mcExtractEpdmFile = True
            ' Splits the files by FileStatus: 0 goes to the files to process, 1 to the files not
            ' used. Other values appear in neither list.
            clSuccessFiles = clAllFiles.FindAll(Function(m1 As InfoFile) m1.FileStatus = 0)
            clNoUsedFiles = clAllFiles.FindAll(Function(m1 As InfoFile) m1.FileStatus = 1)

            ' An empty selection stops here with msg010.
            If clAllFiles.Count = 0 Then
                Me.TopMost = False
                myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg010", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, "")
                swflComments.Text = ""
                Exit Sub
            End If

            swfpbJauge.Tag = 0
            stbName = ""
            Try
                ' Logs in to the vault that contains the first collected file when the current
                ' vault is not logged in.
                If Not edmVault.IsLoggedIn Then
                    myCADEpdm.LoginAutoToVault(myCADEpdm.getVaultByPath((clAllFiles.First.stFileName)))
                End If

                ' Only a registered product may continue. Any exception in the login or
                ' registration step shows the same msg082 and returns.
                If myCADStandard.mcmyCAD.RegistrationsPDM("myPDMtools", "PDMProperties", "2025", edmVault.Name, edmVault, myPDMStandard2013.clmyCAD.enmShowRegistration.ShowNoRegistered, False) Then
                    ' With a free licence and more than 50 files, a message is shown and both
                    ' lists become the first 50 entries of clAllFiles.
                    If myPDMStandard2013.Standard.IsFreeLicence AndAlso clAllFiles.Count > 50 Then
                        MessageBox.Show(Me, myCADStandard.mcmyCAD.Traduction2("msgfreeTrial", 50.ToString, "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        clAllFiles = clAllFiles.GetRange(0, 50)
                        clSuccessFiles = clAllFiles.GetRange(0, 50)
                    End If
                Else
                    myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg082", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Error, Me, "")
                    Exit Sub
                End If

            Catch ex As Exception
                myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg082", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Error, Me, "")
                Exit Sub
            End Try


            ' Re-reads the options here so that changes made in the options dialog since Load
            ' apply to this run.
            GetSettings()

            clAllStandardProperties.Clear()

            swflComments.Text = myCADStandard.mcmyCAD.Traduction2("msg024", "", "", "", "", "", "")

            'Collecte des noms de proprietes
            For inProperty = 1 To swfnudNumberProperties.Value

                ' A row is used only when its name is non-empty and its check box is ticked. It
                ' adds two items: the name, then the value text joined to the control's IDCounter
                ' by a separator. For example, rows "Title"=ABC (checked) and "Rev"=B (unchecked)
                ' add two items, not four.
                stbName = Format(inProperty, "00#")
                stbName = GetControlTextByName("swftbPropertyName" & stbName, myGroupe)

                swcbCheck = GetControlByName("swfcbPropertyCheck" + Format(inProperty, "00#"), myGroupe)
                blCheck = swcbCheck.Checked
                If stbName <> "" AndAlso blCheck = True Then
                    clAllStandardProperties.Add(stbName)
                    clAllStandardProperties.Add(GetControlTextByName("UcConcatFileName" & Format(inProperty, "00#"), myGroupe) & "�" & CType(GetControlByName("UcConcatFileName" & Format(inProperty, "00#"), myGroupe), ucConcatFileName).IDCounter)
                End If
            Next

            ' With no usable row, msg073 is shown and no thread starts.
            If clAllStandardProperties.Count = 0 Then
                swflComments.Text = ""
                MessageBox.Show(myCADStandard.mcmyCAD.Traduction("msg073", "", "", "", "", ""), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            swfpbJauge.Maximum = clAllFiles.Count

            If clAllFiles.Count = 0 Then
                Me.TopMost = False
                MessageBox.Show(Me, myCADStandard.mcmyCAD.Traduction2("msg007", "", "", "", "", "", ""), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                swflComments.Text = ""
                Exit Sub
            Else
                swfpbJauge.Visible = True

                ' A new report object is made for each run and closed in EndTreatment.
                myPDMReport = New myPDMStandard2013.myPDMReport.MyReport("LICENCE-KEY-PLACEHOLDER", "PDMProperties", myCADStandard.oLogFile, stXmlRapport, myCADStandard.iLanguage)

                ' The form passes itself, the lists and the shared option and property objects.
                ' The thread reads them while the UI remains usable.
                ClassBatchThread = New BatchThread(Me, clSuccessFiles, clNoUsedFiles, myPDMReport, edmVault, myCADEpdm, clOptions, clAllStandardProperties, myCADStandard, SelectFilesAndFolders.mcProgressFolders)
                ' ProcessFilesPDM runs on the new thread, so the handler returns immediately after
                ' Start.
                BackgroundThread = New System.Threading.Thread(AddressOf ClassBatchThread.ProcessFilesPDM)
                BackgroundThread.Start()

            End If


        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("cmdApply_Click", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub

#End Region 'Apply

#Region " Enter Key "
    Private Sub swffMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 calls the help handler directly, passing the help button as the sender.
        Select Case e.KeyCode
            Case Keys.F1
                swfbHelp_Click(swfbHelp, Nothing)
        End Select

    End Sub
#End Region

#Region " Form Load "

    ''' <summary>
    ''' Startup order matters. The language is parsed before myCADStandard is created, the log file
    ''' is created before the first log write, and the XML resource is loaded before
    ''' TraductionsThisForm and the title lookup. Errors are logged and flagged on the title instead
    ''' of stopping the form.
    ''' </summary>
    Private Sub swffMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The language argument is read before myCADStandard exists.
            intLangue = Val(GetArgument(Args.language))
            SelectFilesAndFolders.ChangeLanguage(intLangue)
            myCADStandard = New myPDMStandard2013.Standard("LICENCE-KEY-PLACEHOLDER", intLangue, "")
            swftTitle.mcLanguage = intLangue

            GetArgument(Args.CreateLog)
            Dim myPathLog As String = GetArgument(Args.PathLog)
            View = GetArgument(Args.View)
            Dim myDayLog As Integer

            ' Keeps 5 as the day count when no DayLog argument is given. A non-numeric value gives
            ' 0 through Val.
            If Not GetArgument(Args.DayLog) = "" Then
                myDayLog = CInt(Val(GetArgument(Args.DayLog)))
            Else
                myDayLog = 5
            End If

            myCADStandard.CreateLogFile("PDMProperties", myPathLog, myDayLog)

            ' SelectFilesAndFolders reports its own progress through this form's bar and comment
            ' label.
            SelectFilesAndFolders.mcProgressBar = swfpbJauge
            SelectFilesAndFolders.sView = View
            SelectFilesAndFolders.mcCommentProgress = swflComments
            myCADStandard.myCAD_WriteInLog("Open application", False, Nothing)

            myCADStandard.mcmyCAD.LoadXml("PDMProperties.NLSPDMProperties.xml")
            Me.TraductionsThisForm()
            GetSettings()
            myCADStandard.mcControl.GetFormState(Me, "", "", "", "")
            swftTitle.mcVersion = "2025 SP1.1"
            swftTitle.mcTitle = myCADStandard.mcmyCAD.Traduction2("swffMain.swftTitle.Title", "", "", "", "", "", "")
            ' Sets the comment label's background to the average of two system colours (see
            ' GetMiddleColor).
            swflComments.BackColor = GetMiddleColor(Color.FromKnownColor(KnownColor.ControlLightLight), Color.FromKnownColor(KnownColor.ControlLight))
            myCADStandard.mcmyCAD.SendStat(edmVault, "PDMProperties", "myPDMtools")
        Catch ex As Exception

            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try

    End Sub


    ''' <summary>
    ''' Fills a ComboBox with the name of every variable defined in the vault. The names are
    ''' collected first and added in one AddRange, so an error during enumeration adds none of them.
    ''' </summary>
    Private Sub LoadVariables(Combo As ComboBox)
        Try

            Dim edmPos As IEdmPos5 = Nothing
            Dim edmVariable As IEdmVariable5
            Dim MyCollectionList As New List(Of String)
            With CType(edmVault, IEdmVariableMgr5)

                ' Walks the vault's variable positions until the position object reports IsNull.
                edmPos = .GetFirstVariablePosition()
                While Not edmPos.IsNull
                    edmVariable = .GetNextVariable(edmPos)
                    MyCollectionList.Add(edmVariable.Name)
                End While
            End With

            ' Appends to the existing items without checking for duplicates.
            Combo.Items.AddRange(MyCollectionList.ToArray)

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Erreur dans 'LoadVariables'", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Keys recognised in "key:=value" command-line arguments. GetArgument compares the member
    ''' name, not its number, case-insensitively.
    ''' </summary>
    Public Enum Args
        CreateLog = 0
        PathLog = 1
        DayLog = 2
        View = 3
        Login = 4
        sPathFileSelection = 5
        language = 6
    End Enum

    ''' <summary>
    ''' Returns the value of the first command-line argument of the form "key:=value" whose key
    ''' equals the enum member name, ignoring case. For example, "View:=Main" yields "Main" for
    ''' Args.View. Returns "" when there are no arguments, no matching key or an error.
    ''' </summary>
    Public Function GetArgument(ByVal Argument As Args) As String

        Dim argaments() As String = System.Environment.GetCommandLineArgs ' récupération des arguments de l'application
        Dim myArg As String


        Try

            ' The first entry of GetCommandLineArgs is the program itself, so a length of 1 means
            ' no arguments.
            If (argaments.Length = 1) Then Return "" 'Pas d'arguments

            For Each myArg In argaments
                If (myArg.Contains(":=")) Then
                    ' ":=" is replaced by a single separator character so that Split can divide
                    ' key and value. Only the first two parts are used.
                    myArg = myArg.Replace(":=", "�") ' séparateur
                    Dim values() As String = myArg.Split("�")   ' récupération des clés/valeurs
                    Dim key As String = values(0)
                    Dim value As String = values(1)
                    ' Argument.ToString gives the member name, for example "sPathFileSelection",
                    ' which is compared with the key in lower case.
                    If (key.ToLower() = Argument.ToString().ToLower()) Then
                        Return value ' clé trouvé
                    End If
                End If
            Next

        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
        Return "" ' clé non trouvé

    End Function

    ''' <summary>
    ''' Saves the window state and logs the close, both through myCADStandard.
    ''' </summary>
    Private Sub swffMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        myCADStandard.mcControl.SaveFormState(Me, "", "", "", "")
        myCADStandard.myCAD_WriteInLog("Close application", False, Nothing)
    End Sub

    ''' <summary>
    ''' Hides the version text on the title control when the form is narrower than 640 pixels.
    ''' </summary>
    Private Sub swffMain_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Me.Width < 640 Then
            swftTitle.mcShowVersion = False
        Else
            swftTitle.mcShowVersion = True
        End If
    End Sub

    ''' <summary>
    ''' Fills rows from the active sheet of a chosen workbook, with names in column A and values in
    ''' column B starting at row 1. Reading stops at the first empty name or when the count would
    ''' pass Maximum. For example, A1 "Title"/B1 "X", A2 "Rev"/B2 "B" and an empty A3 give a count
    ''' of 2.
    ''' </summary>
    Private Sub swfbOpenWorkSheet_Click(sender As System.Object, e As System.EventArgs) Handles swfbOpenWorkSheet.Click
        Try
            myCADStandard.myCAD_WriteInLog("Open WorkSheet", False, Nothing)
            Dim stPathName As String = swfbSaveWorkSheet.Tag

            swfofdOpen.Filter = myCADStandard.mcmyCAD.Traduction2("msg027", "", "", "", "", "", "")

            If swfofdOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then

                stPathName = swfofdOpen.FileName
                Dim excelApp As New Microsoft.Office.Interop.Excel.Application
                ' The workbook is opened through a new Excel application instance created for this
                ' import.
                Dim wkbook As Microsoft.Office.Interop.Excel.Workbook = excelApp.Workbooks.Open(stPathName)
                If wkbook Is Nothing Then
                    Me.TopMost = False
                    MsgBox(myCADStandard.mcmyCAD.Traduction2("msg006", "", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                Else
                    Dim ActiveSheet As Microsoft.Office.Interop.Excel.Worksheet = wkbook.ActiveSheet
                    Dim inLine As Integer = 0
                    Dim stName As String = ""
                    Dim stValue As String = ""
                    Dim swfcbName As ComboBox = New ComboBox()
                    Dim swfucValue As ucConcatFileName = New ucConcatFileName()
                    ' Each new line raises the row count first, which creates that row's controls,
                    ' so the control list is collected again on every pass.
                    While (True)
                        stName = CType(ActiveSheet.Cells(inLine + 1, 1), Microsoft.Office.Interop.Excel.Range).Text
                        stValue = CType(ActiveSheet.Cells(inLine + 1, 2), Microsoft.Office.Interop.Excel.Range).Text
                        ' Cell Text is read, so the displayed text is what gets stored.
                        If stName = "" Then Exit While

                        inLine += 1
                        ' Stops before the count would exceed swfnudNumberProperties.Maximum,
                        ' which would make the Value assignment throw.
                        If inLine > swfnudNumberProperties.Maximum Then Exit While
                        swfnudNumberProperties.Value = inLine

                        Dim oCollectionControl As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})
                        DirectCast(GetControlByName("swftbPropertyName" & Format(inLine, "00#"), oCollectionControl), ComboBox).Text = stName
                        DirectCast(GetControlByName("UcConcatFileName" & Format(inLine, "00#"), oCollectionControl), ucConcatFileName).TextValue = stValue

                    End While

                    wkbook = Nothing
                    ActiveSheet = Nothing
                    ' Releases the workbook references and calls KillProcess for the Excel
                    ' instance started above.
                    myCADStandard.mcStandard.KillProcess(2, True, False, 0)
                End If
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("swfbOpenWorkSheet_Click", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' Writes the rows from 1 to the current count into a new workbook, with names in column A and
    ''' values in column B, then saves it at the chosen path and closes it.
    ''' </summary>
    Private Sub swfbSaveWorkSheet_Click(sender As System.Object, e As System.EventArgs) Handles swfbSaveWorkSheet.Click
        Try

            Dim myGroupe As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})

            myCADStandard.myCAD_WriteInLog("Save in WorkSheet", False, Nothing)
            Dim stPathName As String = swfbSaveWorkSheet.Tag

            swfsfdSave.Filter = myCADStandard.mcmyCAD.Traduction2("msg028", "", "", "", "", "", "")

            If swfsfdSave.ShowDialog() = Windows.Forms.DialogResult.OK Then

                stPathName = swfsfdSave.FileName
                Dim excelApp As New Microsoft.Office.Interop.Excel.Application
                Dim wkbook As Microsoft.Office.Interop.Excel.Workbook = excelApp.Workbooks.Add()
                Dim ActiveSheet As Microsoft.Office.Interop.Excel.Worksheet = wkbook.ActiveSheet
                Dim inLine As Integer = 0
                Dim swfcbName As ComboBox = New ComboBox()
                Dim swfucValue As ucConcatFileName = New ucConcatFileName()

                ' Row 1 of the sheet matches row 001 of the form. This is the same layout that
                ' swfbOpenWorkSheet_Click reads back.
                For inLine = 1 To swfnudNumberProperties.Value

                    swfcbName = GetControlByName("swftbPropertyName" & Format(inLine, "00#"), myGroupe)
                    swfucValue = GetControlByName("UcConcatFileName" & Format(inLine, "00#"), myGroupe)
                    ' Text is assigned through FormulaR1C1, so a name or value starting with "="
                    ' is stored as a formula.
                    CType(ActiveSheet.Cells(inLine, 1), Microsoft.Office.Interop.Excel.Range).FormulaR1C1 = swfcbName.Text
                    CType(ActiveSheet.Cells(inLine, 2), Microsoft.Office.Interop.Excel.Range).FormulaR1C1 = swfucValue.TextValue
                Next

                ' SaveAs writes to the chosen file, and Close releases the workbook before
                ' KillProcess is called.
                wkbook.SaveAs(stPathName)
                wkbook.Close()
                wkbook = Nothing
                ActiveSheet = Nothing
                myCADStandard.mcStandard.KillProcess(2, True, False, 0)

            End If

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("swfbSaveWorkSheet_Click", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try


    End Sub


#Region " Call one document open "

    ''' <summary>
    ''' Reads the variable values of a vault file's or folder's data card and writes them into the
    ''' rows. The target is chosen with Windows dialogs when View is empty, or with the vault's
    ''' browse dialogs otherwise. In folder mode the folder card is read; in file mode the file card
    ''' is read from the first configuration, from a named configuration, or from both, depending on
    ''' the options. The result count is reported with msg031, or msg032 when nothing was found.
    ''' </summary>
    Private Sub swfbOpenDocument_Click(sender As System.Object, e As System.EventArgs) Handles swfbOpenDocument.Click
        Dim blPath As Boolean = True

        Try

            myCADStandard.myCAD_WriteInLog("Open ePDM document", False, Nothing)


            Dim ListResult As List(Of ReadProperty) = New List(Of ReadProperty)

            Dim MyFileCAD As IEdmFile5 = Nothing
            Dim MyFileCADFolder As IEdmFolder5 = Nothing
            Dim Pos As IEdmPos5
            Dim Card As IEdmCard6 = Nothing

            Dim CardVariableList As New List(Of String)

            Dim Pref As String = ""
            Dim swftbPath As String = ""
            Dim stConfig As String
            Dim swfblFromFirstConfig As Boolean
            Dim swfblFromConfig As Boolean
            Dim swftbFromConfig As String
            Dim stFirstFile As String

            ' These three settings decide which configuration the file values come from. Defaults
            ' are first configuration on, named configuration off, and the name "@".
            swfblFromFirstConfig = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromFirstConfiguration.Checked", "True", "", "", ""))
            swfblFromConfig = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromConfiguration.Checked", "False", "", "", ""))
            swftbFromConfig = myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbFromConfiguration.Text", "@", "", "", "")
            ' The first selected file preselects the dialogs. Without one, the dialogs start at
            ' the vault root.
            stFirstFile = SelectFilesAndFolders.GetFirstFile()

            ' On a path error both the preselected name and the folder are cleared instead of
            ' stopping.
            If stFirstFile = "" Then
                stConfig = ""
                Pref = edmVault.RootFolderPath
            Else
                Try
                    stConfig = Path.GetFileName(stFirstFile)
                    Pref = Path.GetDirectoryName(stFirstFile)
                Catch ex As Exception
                    stConfig = ""
                    Pref = ""
                End Try
            End If


            ' With no vault name, a plain file or folder dialog is shown. The vault is then
            ' resolved from the chosen path; a path outside any vault gives msg056 and stops.
            If View = "" Then

                If Not SelectFilesAndFolders.mcProgressFolders Then
                    swfofdOpen.InitialDirectory = Pref
                    swfofdOpen.FileName = stConfig
                    swfofdOpen.Filter = myCADStandard.mcmyCAD.Traduction2("msg029", "", "", "", "", "", "")
                    If swfofdOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim stView As String = myCADEpdm.getVaultByPath(swfofdOpen.FileName)
                        If Not stView = "" Then
                            If Not edmVault.IsLoggedIn Then myCADEpdm.LoginAutoToVault(stView)
                            swftbPath = swfofdOpen.FileName
                        Else
                            MessageBox.Show(myCADStandard.mcmyCAD.Traduction("msg056", "", "", "", "", ""), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    ' In folder mode the folder browser starts at the first selected file's path.
                    If Not stFirstFile = "" Then
                        swffbdRootFolder.SelectedPath = stFirstFile
                    End If

                    If swffbdRootFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim stView As String = myCADEpdm.getVaultByPath(swffbdRootFolder.SelectedPath)
                        If Not stView = "" Then
                            If Not edmVault.IsLoggedIn Then myCADEpdm.LoginAutoToVault(stView)
                            swftbPath = swffbdRootFolder.SelectedPath
                        Else
                            MessageBox.Show(myCADStandard.mcmyCAD.Traduction("msg056", "", "", "", "", ""), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If
            Else

                ' With a known vault name, the vault is logged into first and its own browse
                ' dialogs are used.
                If Not edmVault.IsLoggedIn Then myCADEpdm.LoginAutoToVault(View)

                ' The list returned by BrowseForFile is Nothing when nothing is chosen, and only
                ' its first entry is used.
                If Not SelectFilesAndFolders.mcProgressFolders Then
                    Dim stringList As EdmStrLst5 = edmVault.BrowseForFile(Me.Handle.ToInt32, 8, myCADStandard.mcmyCAD.Traduction2("msg029", "", "", "", "", "", ""), "", stConfig, Pref, myCADStandard.mcmyCAD.Traduction("msg04", "", "", "", "", ""))
                    If stringList Is Nothing Then Exit Sub
                    Dim oPos As IEdmPos5 = stringList.GetHeadPosition()
                    swftbPath = stringList.GetNext(oPos)
                Else
                    MyFileCADFolder = edmVault.BrowseForFolder(Me.Handle.ToInt32, "")
                    If MyFileCADFolder Is Nothing Then Exit Sub
                    swftbPath = MyFileCADFolder.LocalPath
                End If


            End If

            ' Reloads row 001's value control against the vault that may have just been logged in.
            UcConcatFileName001.loadData(edmVault, myCADStandard.iLanguage)

            ' blPath is always True, so the second case handles folder mode.
            Select Case SelectFilesAndFolders.mcProgressFolders
                Case False
                    MyFileCAD = edmVault.GetFileFromPath(swftbPath, Nothing)

                    If MyFileCAD Is Nothing Then
                        Me.TopMost = False
                        MsgBox(myCADStandard.mcmyCAD.Traduction2("msg006", "", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    ' The card is taken from the first folder that contains the file, using the
                    ' extension without its dot; for example "part.sldprt" asks for the "sldprt"
                    ' card.
                    Pos = MyFileCAD.GetFirstFolderPosition
                    MyFileCADFolder = MyFileCAD.GetNextFolder(Pos)
                    Card = MyFileCADFolder.GetCard(Path.GetExtension(MyFileCAD.Name).Substring(1))

                    ' Those three extensions read values with the configuration name "@". Any
                    ' other file reads with an empty configuration name.
                    Select Case (Path.GetExtension(MyFileCAD.Name).ToLower)
                        Case ".sldprt", ".sldasm", ".slddrw"
                            Pref = "@"
                        Case Else
                            Pref = ""
                    End Select

                Case blPath
                    MyFileCADFolder = edmVault.GetFolderFromPath(swftbPath)
                    If Not MyFileCADFolder Is Nothing Then
                        ' Folder cards are requested with ".".
                        Card = MyFileCADFolder.GetCard(".")
                    Else
                        Exit Sub
                    End If

            End Select

            ' Visits every control on the card, but only those whose ControlType is one of the
            ' listed values are read; all others are skipped.
            Pos = Card.GetFirstControlPosition()
            While Not Pos.IsNull
                Dim Ctrl As IEdmCardControl5 = Card.GetNextControl(Pos)
                Select Case Ctrl.ControlType
                    Case 4, 7, 8, 9, 10, 14
                    Case Else
                        Continue While
                End Select

                Dim VariableID As Integer = Ctrl.VariableID
                Dim Variable As IEdmVariable5 = CType(edmVault.GetObject(EdmObjectType.EdmObject_Variable, VariableID), IEdmVariable5)

                ' With the free-variable filter ticked, only variables accepted by isFreeVariable
                ' are kept.
                If swfcbFreeVar.Checked Then
                    If myCADStandard.mcPdm.isFreeVariable(Variable) Then
                        CardVariableList.Add(Variable.Name)
                    End If
                Else
                    CardVariableList.Add(Variable.Name)
                End If

            End While

            ' Several card controls can share one variable, so duplicate names are removed here.
            CardVariableList = CardVariableList.Distinct.ToList


            ' In folder mode each variable is read from the folder with an empty configuration
            ' name. A variable without a value keeps an empty Value.
            If SelectFilesAndFolders.mcProgressFolders = True Then
                Dim vVars As IEdmEnumeratorVariable5 = MyFileCADFolder
                Dim vValues As Object = Nothing

                For Each Str As String In CardVariableList
                    Dim data As New ReadProperty With {.Name = Str, .Value = ""}
                    If (vVars.GetVar(Str, "", vValues)) Then
                        data.Value = vValues
                    End If
                    ListResult.Add(data)
                Next
            End If


            ' In file mode with the first-configuration option set, values are read with Pref ("@"
            ' or ""), and the enumerator is closed without saving.
            If SelectFilesAndFolders.mcProgressFolders = False Then
                If swfblFromFirstConfig = True Then
                    Dim vVars As IEdmEnumeratorVariable8 = MyFileCAD.GetEnumeratorVariable("")
                    Dim vValues As Object = Nothing

                    For Each Str As String In CardVariableList
                        Dim data As New ReadProperty With {.Name = Str, .Value = ""}

                        If (vVars.GetVar(Str, Pref, vValues)) Then
                            data.Value = vValues
                        End If

                        ListResult.Add(data)
                    Next
                    vVars.CloseFile(False)
                End If
            End If
            ' In file mode with the named-configuration option set, the configuration must exist
            ' in the file; otherwise msg064 is shown and nothing is filled. When both options are
            ' set, each variable appears twice in ListResult, first-configuration values first.
            If SelectFilesAndFolders.mcProgressFolders = False Then
                If swfblFromConfig = True Then
                    Dim vVars As IEdmEnumeratorVariable8
                    Dim ConfigurationNameList As New List(Of String)
                    ConfigurationNameList = GetFilesConfigurations(MyFileCAD)

                    If ConfigurationNameList.Contains(swftbFromConfig) = False Then
                        MessageBox.Show(swftbFromConfig & ": " & myCADStandard.mcmyCAD.Traduction("msg064", "", "", "", "", ""), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    vVars = CType(MyFileCAD.GetEnumeratorVariable(""), IEdmEnumeratorVariable8)
                    Dim vValues As Object = Nothing

                    For Each Str As String In CardVariableList
                        Dim data As New ReadProperty With {.Name = Str, .Value = ""}
                        If (vVars.GetVar(Str, swftbFromConfig, vValues)) Then
                            data.Value = vValues
                        End If
                        ListResult.Add(data)
                    Next
                    vVars.CloseFile(False)
                End If
            End If


            ' Sets the count to the number of results, limited by Maximum, which creates the rows
            ' before the controls are looked up.
            If ListResult IsNot Nothing AndAlso ListResult.Count > 0 Then
                Dim inIndex = 0

                swfpbJauge.Visible = True
                swfpbJauge.Maximum = ListResult.Count
                ' For example, with 30 results and a Maximum of 20, the count becomes 20 and the
                ' loop below stops after row 020.
                swfnudNumberProperties.Value = Math.Min(CDec(ListResult.Count), swfnudNumberProperties.Maximum)
                Dim oControl As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})

                For Each obj As ReadProperty In ListResult
                    inIndex += 1

                    DirectCast(GetControlByName("swftbPropertyName" & Format(inIndex, "00#"), oControl), ComboBox).Text = obj.Name
                    DirectCast(GetControlByName("UcConcatFileName" & Format(inIndex, "00#"), oControl), ucConcatFileName).TextValue = obj.Value

                    swfpbJauge.Value = inIndex

                    ' Stops before a row beyond Maximum is requested.
                    If inIndex = swfnudNumberProperties.Maximum Then
                        Exit For
                    End If

                Next

                swfpbJauge.Visible = False
            Else
                ' With no results, the form is reset to a single empty row.
                swfnudNumberProperties.Value = 1
                Dim oControl As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})
                DirectCast(GetControlByName("swftbPropertyName001", oControl), ComboBox).Text = ""
                DirectCast(GetControlByName("UcConcatFileName001", oControl), ucConcatFileName).TextValue = ""
            End If


            ' The message reports the number of values read, even when fewer rows were filled
            ' because of Maximum.
            If ListResult.Count > 0 Then
                myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg031", CStr(ListResult.Count), "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Information, Me, "")
            Else
                myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg032", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, "")
            End If

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("swfbOpenDocument_Click", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        Finally
            ' The bar is hidden on every exit path, which also restores the cursor and controls.
            swfpbJauge.Visible = False
        End Try

    End Sub


    ''' <summary>
    ''' Returns every configuration name of the file, in the order the string list yields them.
    ''' </summary>
    Private Function GetFilesConfigurations(ByVal edmFile As EPDM.Interop.epdm.IEdmFile5) As List(Of String)
        Dim conf As EdmStrLst5
        Dim EnumConfNode As IEdmPos5
        Dim Names As String
        Dim str As New List(Of String)

        Dim strConfig As Object = Nothing
        ' The ByRef object argument is passed and not used afterwards.
        conf = edmFile.GetConfigurations(strConfig)
        EnumConfNode = conf.GetHeadPosition

        While Not EnumConfNode.IsNull
            Names = conf.GetNext(EnumConfNode)
            str.Add(Names)
        End While

        Return str

    End Function

#End Region

#End Region


    ''' <summary>
    ''' Ticks the row's check box when the name text is non-empty and clears it when the text is
    ''' empty.
    ''' </summary>
    Public Sub swftbPropertyName_TextChanged(ByVal oTextBox As Control, ByVal oCheckBox As CheckBox)

        If oTextBox.Text = "" Then
            oCheckBox.Checked = False
        Else
            oCheckBox.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Row 001 from the designer is wired here; rows created later are wired through
    ''' EventTextChange.
    ''' </summary>
    Private Sub swftbPropertyName001_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftbPropertyName001.TextChanged
        swftbPropertyName_TextChanged(sender, swfcbPropertyCheck001)
    End Sub

    ''' <summary>
    ''' Ticks a row only when its name is non-empty and clears the rows whose name is empty. A name
    ''' ComboBox is recognised by its type name and a numeric three-character suffix.
    ''' </summary>
    Private Sub swfbCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCheckAll.Click
        Dim strNumerique As String
        Dim oCheckBox As CheckBox

        Dim myControlList As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})

        For Each obj As Control In myControlList
            strNumerique = Strings.Right(obj.Name, 3)
            ' The three-digit suffix links each ComboBox to its check box, "swfcbPropertyCheck"
            ' plus the same number.
            If obj.GetType().ToString.Contains("ComboBox") = True AndAlso IsNumeric(strNumerique) = True Then
                oCheckBox = GetControlByName("swfcbPropertyCheck" & strNumerique, myControlList)
                If DirectCast(obj, ComboBox).Text = "" Then
                    oCheckBox.Checked = False
                Else
                    oCheckBox.Checked = True
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears every CheckBox that is a direct child of either panel, whatever its name.
    ''' </summary>
    Private Sub swfbUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbUncheckAll.Click

        Dim myControlList As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})

        For Each obj As Control In myControlList
            ' The type name test also matches any other control type whose name contains
            ' "CheckBox".
            If obj.GetType().ToString.Contains("CheckBox") = True Then
                DirectCast(obj, CheckBox).Checked = False
            End If
        Next

    End Sub


#Region " Fonctions et subs "

#Region " BatchThread "

    ''' <summary>
    ''' Sets the bar position, which must lie between its Minimum and Maximum.
    ''' </summary>
    Public Sub DisplayProgressBar(ByVal inValue As Integer)
        swfpbJauge.Value = inValue
    End Sub

    ''' <summary>
    ''' Refresh repaints the label and bar at once, so the new comment and the empty bar show before
    ''' work continues.
    ''' </summary>
    Public Sub InitialiseProgressBar(ByVal iMin As Integer, ByVal iMax As Integer, ByVal sCommentpb As String)
        swflComments.Text = sCommentpb
        swflComments.Refresh()
        swfpbJauge.Minimum = iMin
        swfpbJauge.Maximum = iMax
        swfpbJauge.Value = 0
        swfpbJauge.Refresh()
    End Sub

    ''' <summary>
    ''' Same lookup as GetControlByName, but returns text. ucConcatFileName controls give TextValue,
    ''' any other control gives Text, and a missing control gives "".
    ''' </summary>
    Public Function GetControlTextByName(ByRef stName As String, ByRef oControls As List(Of Control)) As String

        For Each oCtl As Control In oControls
            If oCtl.Name = stName Then
                ' The test is on the control's name, not its type.
                If oCtl.Name.Contains("UcConcat") Then
                    Return CType(oCtl, ucConcatFileName).TextValue
                End If
                Return oCtl.Text
            End If
        Next

        Return ""

    End Function

    ''' <summary>
    ''' Returns the full path of properties.txt, or "" when that file does not exist or an error
    ''' occurs.
    ''' </summary>
    Public Function GetPropertiesPathName() As String

        Try
            ' Reads the "Custom Property Folders" registry value through mcRegister.
            Dim stPathFileName As String = myCADStandard.mcRegister.GetValue(0, "Software\SolidWorks\SolidWorks 2014\ExtReferences", "Custom Property Folders")

            ' When that value is not an existing folder, the application folder is used instead.
            If Not Directory.Exists(stPathFileName) Then
                stPathFileName = Application.StartupPath
            End If

            Dim stName As String = Path.Combine(stPathFileName, "properties.txt")

            If File.Exists(stName) Then Return stName
            Return ""
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Adds each line of properties.txt to the ComboBox as an item. An empty file or a missing path
    ''' adds nothing, and a read error is logged.
    ''' </summary>
    Public Sub FillFields(ByVal oComboBox As ComboBox)
        Dim strLine As String

        Try

            Dim stPathName As String = GetPropertiesPathName()
            If File.Exists(stPathName) Then
                ' The file is read with the encoding given here.
                Using dataSource As StreamReader = New StreamReader(stPathName, System.Text.Encoding.UTF7)

                    Do
                        strLine = dataSource.ReadLine
                        If Not strLine Is Nothing Then
                            oComboBox.Items.Add(strLine)
                        End If
                    Loop Until strLine Is Nothing

                    dataSource.Close()

                End Using
            End If

        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Final step of a run. It clears the thread reference, hides the bar and asks with msg011
    ''' whether to build the report. When the answer is Yes, the report is created and stFileResult
    ''' is opened with ShellFile. The report is closed whatever the answer.
    ''' </summary>
    Public Sub EndTreatment()
        Try
            myCADStandard.myCAD_WriteInLog("End treatment", False, Nothing)
            ' Once this is Nothing, Quit no longer tries to abort a thread.
            BackgroundThread = Nothing
            swfpbJauge.Visible = False

            swflComments.Text = myCADStandard.mcmyCAD.Traduction2("msg026", "", "", "", "", "", "")
            If myCADStandard.mcControl.ShowMessage(myCADStandard.mcmyCAD.Traduction2("msg011", "", "", "", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Me, "") = Windows.Forms.DialogResult.Yes Then

                Dim stFileResult As String = ""
                myPDMReport.CreateReport(stFileResult, Nothing, "", Nothing)
                myCADStandard.mcStandard.ShellFile(stFileResult, "")

            End If
            ' Closes the report even when no report file was created.
            myPDMReport.Close()
            swflComments.Text = ""
            swflComments.Refresh()
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' Only the Options button and the page control change state; every other control stays
    ''' enabled.
    ''' </summary>
    Public Sub ControlsEnabled(ByVal blEnabled As Boolean)
        swfbOptions.Enabled = blEnabled
        swfscPage.Enabled = blEnabled
    End Sub

#End Region

#Region " TraductionsThisForm "
    ''' <summary>
    ''' Applies the texts from the loaded XML resource to this form, then sets the row count field's
    ''' text back to "1".
    ''' </summary>
    Private Sub TraductionsThisForm()

        myCADStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        swfnudNumberProperties.Text = "1"

    End Sub
#End Region '

#Region " GetSettings "

    ''' <summary>
    ''' Refreshes clOptions from the stored frmOptions and Options settings. Check-in options come
    ''' from a Base64 serialized value when one is stored; otherwise they are built from the
    ''' separate comment and overwrite settings. Errors are logged, and fields read before the error
    ''' keep their new values.
    ''' </summary>
    Private Sub GetSettings()
        Dim stValue As String
        Try
            myCADStandard.myCAD_WriteInLog("GetSettings", False, Nothing)

            clOptions.blrbFirstConfig = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFirstConfiguration.Checked", "True", "", "", ""))
            clOptions.blrbConfig = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbConfiguration.Checked", "False", "", "", ""))
            clOptions.blrbAllConfig = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbAllConfigurations.Checked", "False", "", "", ""))
            clOptions.stbConfig = myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbConfiguration.Text", "@", "", "", "")

            clOptions.blrbAPI = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbAPI.Checked", "True", "", "", ""))


            ' A non-empty stored value takes priority over the separate settings.
            stValue = myCADStandard.mcmyCAD.GetXMLSetting("Options", "SerializeOptionsCheckIn", "", "", "", "")
            If stValue <> String.Empty Then
                clOptions.oCheckInOptions = DeSerialize(stValue)
            Else
                ' Builds the check-in options from separate settings, using "PDMProperties" as the
                ' comment default.
                Dim oCheckInOptions As New ucCheckinOptions.SettingCheckIn
                oCheckInOptions.CommentCheckIn = myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbComment.Text", "PDMProperties", "", "", "")

                If Not edmVault Is Nothing Then
                    Dim intMajor As Integer
                    Dim intMinor As Integer
                    edmVault.GetVersion(intMajor, intMinor)
                    ' The overwrite setting is honoured only when the vault's major version is 17
                    ' or higher; otherwise, or with no vault, it is False.
                    If intMajor >= 17 Then
                        oCheckInOptions.OverwriteLatestVersion = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfcbReplaceVersion.Checked", "False", "", "", ""))
                    Else
                        oCheckInOptions.OverwriteLatestVersion = False
                    End If
                Else
                    oCheckInOptions.OverwriteLatestVersion = False
                End If
                clOptions.oCheckInOptions = oCheckInOptions
            End If

            clOptions.blrbSQL = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbSQL.Checked", "False", "", "", ""))
            clOptions.sUserSQL = myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbUserSQL.Text", "sa", "", "", "")
            ' The stored SQL password is passed through UserProtection.Unprotect before it is
            ' kept.
            clOptions.sPasswordSQL = myPDMStandard2013.Talsaro.ePDMCore.Library.UserProtection.Unprotect(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbPasswordSQL.Text", "", "", "", ""))

            ' The "From" settings are also read directly by swfbOpenDocument_Click; these copies
            ' go to the batch run.
            clOptions.blrbFromFirstConfig = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromFirstConfiguration.Checked", "True", "", "", ""))
            clOptions.blrbFromAllConfigs = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromAllConfigurations.Checked", "True", "", "", ""))
            clOptions.blrbFromConfig = CBool(myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swfrbFromConfiguration.Checked", "False", "", "", ""))
            clOptions.blrbFromConfigName = myCADStandard.mcmyCAD.GetXMLSetting("frmOptions", "swftbFromConfiguration.Text", "@", "", "", "")


        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' Turns a Base64 string back into the stored object. It returns Nothing after logging any
    ''' failure, so clOptions.oCheckInOptions can end up Nothing.
    ''' </summary>
    Private Function DeSerialize(ByVal serializationString As String) As Object
        Dim oExternalDll As myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll = Nothing
        Try

            Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(Me.GetType)
            ' Registers an assembly resolver over this assembly's folder for the duration of the
            ' call. It is disposed in Finally.
            oExternalDll = New myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll(myAssembly.FullName)
            oExternalDll.AddFolder(System.IO.Path.GetDirectoryName((New System.Uri(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase)).LocalPath))
            oExternalDll.SetAssemblyResolve()

            Dim oObject As Object = Nothing
            ' Convert.FromBase64String throws on text that is not valid Base64, which leads to the
            ' Nothing result.
            Dim b() As Byte = Convert.FromBase64String(serializationString)
            Using memoryStream As New System.IO.MemoryStream(b)

                ' Simple assembly matching plus the binder let data written by another build of
                ' the types still be read.
                Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter With {.AssemblyFormat = System.Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple, .Binder = New myPDMStandard2013.Talsaro.ePDMCore.Library.Version1ToVersion2DeserializationBinder}
                oObject = binaryFormatter.Deserialize(memoryStream)

            End Using
            Return oObject
        Catch ex As System.Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing

        Finally
            ' The resolver is disposed on success and on failure alike.
            If Not oExternalDll Is Nothing Then
                oExternalDll.Dispose()
                oExternalDll = Nothing
            End If
        End Try

    End Function

#End Region

#Region " Select file type "
    ''' <summary>
    ''' Lets SelectFilesAndFolders offer parts, assemblies, drawings and other files, along with
    ''' adding files and folders, while hiding the active document choice.
    ''' </summary>
    Public Sub SelectTypeFile()
        SelectFilesAndFolders.mcSelectFilePart = True
        SelectFilesAndFolders.mcSelectFileAssembly = True
        SelectFilesAndFolders.mcSelectFileDrawing = True
        SelectFilesAndFolders.mcSelectFileOther = True
        SelectFilesAndFolders.mcShowActiveDoc = False
        SelectFilesAndFolders.mcShowAddFiles = True
        SelectFilesAndFolders.mcShowAddFolder = True
    End Sub
#End Region

#Region " GetMiddleColor "
    ''' <summary>
    ''' Averages each colour channel of the two colours. For example, 255 and 240 give 495 / 2 =
    ''' 247.5, which CInt rounds to the even 248. FromArgb with three arguments returns a fully
    ''' opaque colour.
    ''' </summary>
    Private Function GetMiddleColor(ByVal oColor1 As Color, ByVal oColor2 As Color) As Color
        Return Color.FromArgb(CInt((CInt(oColor1.R) + oColor2.R) / 2), CInt((CInt(oColor1.G) + oColor2.G) / 2), CInt((CInt(oColor1.B) + oColor2.B) / 2))
    End Function
#End Region

#Region " ChangeLanguage "


    ''' <summary>
    ''' Runs when SelectFilesAndFolders reports a vault. The vault always becomes edmVault, but the
    ''' heavier reload happens only when it is logged in and its name differs from View. A repeat of
    ''' the same vault therefore reloads nothing.
    ''' </summary>
    Private Sub evSendVault_SendVault(_edmVault As EPDM.Interop.epdm.IEdmVault5, myPDMstandard As myPDMStandard2013.Standard) Handles SelectFilesAndFolders.SendVault
        Try

            If Not _edmVault Is Nothing Then
                edmVault = _edmVault

                ' A new vault name reloads the stored options and every row's value control, and
                ' fills only those name lists that are still empty.
                If edmVault.IsLoggedIn AndAlso View <> _edmVault.Name Then
                    View = _edmVault.Name
                    _rcmConfigurationManagement = OptionsmPDMtools.LoadmyPDMtoolsOptions(edmVault, "2025")

                    Dim data As String
                    Dim myGroupe As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})
                    Dim swFieldProperty As ComboBox

                    For inIndex As Integer = 1 To swfnudNumberProperties.Value
                        data = Format(inIndex, "00#")

                        CType(GetControlByName("UcConcatFileName" & data, myGroupe), ucConcatFileName).loadData(edmVault, myPDMstandard.iLanguage)
                        swFieldProperty = GetControlByName("swftbPropertyName" & data, myGroupe)
                        ' Lists that already hold items keep them, so names are not added twice.
                        If swFieldProperty.Items.Count = 0 Then
                            LoadVariables(swFieldProperty)
                        End If
                    Next

                End If
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Keeps the row check boxes consistent with the free-variable filter. When the filter is
    ''' ticked, named rows whose variable is not free are cleared. When it is cleared, every named
    ''' row whose variable exists is ticked again. Names not found in the vault are logged with
    ''' msg062 and left unchanged.
    ''' </summary>
    Private Sub swfcbFreeVar_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbFreeVar.CheckedChanged
        Dim swblName As String
        Dim swcbCheck As CheckBox
        Dim inProperty As Integer
        Dim myGroupe As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})
        Dim stbName As String = ""

        Try

            For inProperty = 1 To swfnudNumberProperties.Value

                swblName = Format(inProperty, "00#")
                stbName = GetControlTextByName("swftbPropertyName" & swblName, myGroupe)
                swcbCheck = GetControlByName("swfcbPropertyCheck" & swblName, myGroupe)


                If stbName <> "" Then

                    With CType(edmVault, IEdmVariableMgr5)

                        Dim oVariable As IEdmVariable5 = Nothing

                        oVariable = .GetVariable(stbName)

                        If Not oVariable Is Nothing Then
                            ' With the filter ticked, rows that pass the test keep their current
                            ' state; none is newly ticked.
                            If swfcbFreeVar.Checked Then
                                If myCADStandard.mcPdm.isFreeVariable(oVariable) = False Then
                                    swcbCheck.Checked = False
                                End If
                            Else
                                swcbCheck.Checked = True
                            End If
                        Else
                            ' A name with no matching vault variable is logged.
                            myCADStandard.myCAD_WriteInLog(stbName & ": " & myCADStandard.mcmyCAD.Traduction2("msg062", "", "", "", "", "", ""), False, Nothing)
                        End If

                    End With

                End If
            Next

        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swftTitle.mcShowLog = True
        End Try
    End Sub

    ''' <summary>
    ''' Name and value read from a card variable. Value takes the value returned by GetVar,
    ''' converted to String.
    ''' </summary>
    Public Class ReadProperty
        Public Name As String
        Public Value As String
    End Class

#End Region


#Region " Edit of the form "

    ''' <summary>
    ''' Stored tool options. Loaded in Shown and SendVault when the vault is logged in, and Nothing
    ''' until then.
    ''' </summary>
    Private _rcmConfigurationManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Offers the dynamic list groups from the stored options by name, then fills rows from the
    ''' chosen one. Without loaded options, msg0100 is shown.
    ''' </summary>
    Private Sub swfbDynamicList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbDynamicList.Click
        Dim stName_Group As String = String.Empty
        Try
            If Not _rcmConfigurationManagement Is Nothing Then
                If Not _rcmConfigurationManagement.Configuration.DynamicList_GroupList Is Nothing Then

                    Dim oNameList As New List(Of String)
                    For Each f As myPDMStandard2013.myPDMtools.TaskConfigData.DynamicListGroup In _rcmConfigurationManagement.Configuration.DynamicList_GroupList
                        oNameList.Add(f.Name)
                    Next

                    Dim frm As New frmDynamicListGroup(oNameList)

                    myCADStandard.mcmyCAD.TraductionsForm(frm, frm, Nothing)

                    If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        stName_Group = frm.swfcbLstDynamicListGroup.Text
                        ShowDynamicList_PDMProperties(myCADStandard, stName_Group)
                    End If
                End If
            Else
                MessageBox.Show(Me, myCADStandard.mcmyCAD.Traduction("msg0100", "", "", "", "", ""), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("PDMProperties: error in 'swfbDynamicList_Click'", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fills rows with the name/value pairs returned by the dynamic list form. When the form holds
    ''' only one row with an empty name, the pairs start at row 001; otherwise they are appended
    ''' after the existing rows. For example, 3 rows plus 4 pairs gives a count of 7, with rows 004
    ''' to 007 filled. The count is always limited by Maximum.
    ''' </summary>
    Private Sub ShowDynamicList_PDMProperties(myCADStandard As myPDMStandard2013.Standard, sName_Group As String)
        Try
            ' The group is matched by name, ignoring case.
            Dim ExportGroup As myPDMStandard2013.myPDMtools.TaskConfigData.DynamicListGroup = _rcmConfigurationManagement.Configuration.DynamicList_GroupList.Find(Function(m1 As myPDMStandard2013.myPDMtools.TaskConfigData.DynamicListGroup) m1.Name.ToLower = sName_Group.ToLower)
            Dim myFrmDynamicListGroup As New DynamicList_2014.swffShow(edmVault, myCADStandard, ExportGroup, Nothing)
            myCADStandard.mcmyCAD.TraductionsForm(myFrmDynamicListGroup, myFrmDynamicListGroup, Nothing)
            If myFrmDynamicListGroup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim oFuncDynamicList As New DynamicList_2014.clFunction
                Dim oNameValues As List(Of DynamicList_2014.swffShow.NameValue) = myFrmDynamicListGroup.GetVarAndValuesControls

                If Not oNameValues Is Nothing AndAlso oNameValues.Count > 0 Then
                    Dim InIndex As Integer

                    ' A single empty row is treated as an empty form and is overwritten.
                    If CInt(swfnudNumberProperties.Value) = 1 AndAlso swftbPropertyName001.Text = "" Then
                        InIndex = 0
                        swfnudNumberProperties.Value = Math.Min(CDec(oNameValues.Count), swfnudNumberProperties.Maximum)
                    Else
                        ' Appending starts after the current last row. Setting the count creates
                        ' the new rows before the lookup below.
                        InIndex = CInt(swfnudNumberProperties.Value)
                        swfnudNumberProperties.Value = Math.Min(swfnudNumberProperties.Value + CDec(oNameValues.Count), swfnudNumberProperties.Maximum)
                    End If

                    ' The bar runs up to the final row count.
                    swfpbJauge.Visible = True
                    swfpbJauge.Maximum = CInt(swfnudNumberProperties.Value)
                    Dim oCollectionControl As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})

                    For Each oNameValue As DynamicList_2014.swffShow.NameValue In oNameValues
                        InIndex += 1

                        Dim stEcrire As String = "swftbPropertyName" & Format(InIndex, "00#")

                        DirectCast(GetControlByName(stEcrire, oCollectionControl), ComboBox).Text = oNameValue.name


                        stEcrire = "UcConcatFileName" & Format(InIndex, "00#")
                        DirectCast(GetControlByName(stEcrire, oCollectionControl), ucConcatFileName).TextValue = oNameValue.value

                        Try
                            swfpbJauge.Value = InIndex
                        Catch ex As Exception
                            myCADStandard.myCAD_WriteInLog("PDMProperties: swfpbJauge'", False, Nothing)
                        End Try

                        Try
                            ' Stops once row Maximum is filled, because the remaining pairs have
                            ' no rows.
                            If InIndex = CInt(swfnudNumberProperties.Maximum) Then
                                Exit For
                            End If
                        Catch ex As Exception
                            myCADStandard.myCAD_WriteInLog("PDMProperties: swfnudNumberProperties'", False, Nothing)
                        End Try


                    Next

                    swfpbJauge.Visible = False
                Else
                    ' An empty result resets the form to a single empty row.
                    swfnudNumberProperties.Value = 1
                    Dim oCollectionControl As List(Of Control) = GetControls(New Control() {SplitContainer1.Panel1, SplitContainer1.Panel2})
                    Dim stEcrire As String = "swftbPropertyName001"
                    DirectCast(GetControlByName(stEcrire, oCollectionControl), ComboBox).Text = ""
                    stEcrire = "UcConcatFileName001"
                    DirectCast(GetControlByName(stEcrire, oCollectionControl), ucConcatFileName).TextValue = ""
                End If
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("PDMProperties: error in 'ShowDynamicList'", False, Nothing)
            myCADStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

    Private Sub UcConcatFileName001_Load(sender As Object, e As EventArgs) Handles UcConcatFileName001.Load

    End Sub

    Private Sub SelectFilesAndFolders_Load(sender As Object, e As EventArgs) Handles SelectFilesAndFolders.Load

    End Sub

    ''' <summary>
    ''' Connects to the vault once the window exists, because the connector and the silent login use
    ''' its handle. Login errors are ignored. When logged in, row 001 gets the vault data, its name
    ''' list and the stored options; otherwise its value control is loaded without a vault.
    ''' </summary>
    Private Sub swffMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim stPathFileSelection As String = GetArgument(Args.sPathFileSelection)

        ' The window handle is passed as an Int32.
        myCADEpdm = New ePDMConnecteur(Me.Handle.ToInt32())
        edmVault = myCADEpdm.GetVault
        ' Logs in silently only when a vault name was given on the command line.
        If (Not edmVault.IsLoggedIn AndAlso Not View = "") Then
            Try
                edmVault.LoginAuto(View, Me.Handle.ToInt32())
            Catch ex As Exception
            End Try
        End If

        UcConcatFileName001.mcShowFixValue = True
        UcConcatFileName001.mcShowFirstSonVar = True
        UcConcatFileName001.mcShowPDMVar = True
        UcConcatFileName001.mcShowPDMVarFolder = True
        UcConcatFileName001.mcShowListCounter = True ' Show the button that open the list dialog.
        UcConcatFileName001.mcShowSysVar = True

        ' Only a logged-in vault provides variable names and stored options.
        If edmVault.IsLoggedIn Then
            UcConcatFileName001.loadData(edmVault, myCADStandard.iLanguage)
            LoadVariables(swftbPropertyName001)

            _rcmConfigurationManagement = OptionsmPDMtools.LoadmyPDMtoolsOptions(edmVault, "2025")
        Else
            UcConcatFileName001.loadData(Nothing, myCADStandard.iLanguage)
        End If

        SelectTypeFile()

        ' A selection file given on the command line is passed to SelectFilesAndFolders and then
        ' deleted. A failed delete is ignored.
        If System.IO.File.Exists(stPathFileSelection) Then
            SelectFilesAndFolders.AddSelectionAsync(stPathFileSelection, True)
            Try
                System.IO.File.Delete(stPathFileSelection)
            Catch ex As Exception

            End Try
        End If

    End Sub

#Region "Elements"

#Region "Classes"
    Public Class EventButton

        Private oTextBoxValue As TextBox
        Private oTextBoxName As ComboBox

        Public WithEvents swEventsButton As Button

        Public Sub New(ByVal _TextBoxName As ComboBox, ByVal _TextBoxValue As TextBox)
            oTextBoxValue = _TextBoxValue
            oTextBoxName = _TextBoxName
        End Sub


    End Class

    ''' <summary>
    ''' Links one created name ComboBox to its row's check box through WithEvents.
    ''' </summary>
    Public Class EventTextChange
        Private oCheckBox As CheckBox

        Public WithEvents swEventComboBox As ComboBox

        Public Sub New(ByVal _CheckBox As CheckBox)

            oCheckBox = _CheckBox

        End Sub
        ''' <summary>
        ''' Same rule as the form's method: the check box is ticked exactly when the text is
        ''' non-empty.
        ''' </summary>
        Public Sub swftbPropertyName_TextChanged(ByVal oTextBox As Control, ByVal oCheckBox As CheckBox)

            If oTextBox.Text = "" Then
                oCheckBox.Checked = False
            Else
                oCheckBox.Checked = True
            End If

        End Sub
        ''' <summary>
        ''' Uses the check box stored at construction, so each created row ticks its own box.
        ''' </summary>
        Private Sub swEventComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swEventComboBox.TextChanged
            swftbPropertyName_TextChanged(sender, oCheckBox)
        End Sub

        'Kills the mouse wheel for the object ComboBox.
        Private Sub swEventComboBox_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swEventComboBox.MouseWheel
            ' The wheel event is marked handled only when the ComboBox does not have focus.
            ' Scrolling the page over an unfocused ComboBox then leaves its value unchanged, while
            ' a focused one still responds.
            CType(e, HandledMouseEventArgs).Handled = Not CType(sender, ComboBox).Focused

        End Sub
    End Class

#End Region

#End Region

    Private Sub swftbPropertyName001_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swftbPropertyName001.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Applies the same focus rule to row 001 from the designer.
    ''' </summary>
    Private Sub swftbPropertyName001_MouseWheel(sender As Object, e As MouseEventArgs) Handles swftbPropertyName001.MouseWheel
        CType(e, HandledMouseEventArgs).Handled = Not CType(sender, ComboBox).Focused
    End Sub


#Region "ProcessOption"

    ''' <summary>
    ''' Settings snapshot passed to BatchThread. GetSettings fills it, and each Apply run reuses the
    ''' same instance.
    ''' </summary>
    Public Class ProcessOptions
        Public Property blrbFirstConfig As Boolean
        Public Property blrbConfig As Boolean
        Public Property blrbAllConfig As Boolean
        Public Property stbConfig As String
        Public Property blrbAPI As Boolean
        Public Property blrbSQL As Boolean
        Public Property sUserSQL As String
        Public Property sPasswordSQL As String
        Public Property blrbFromFirstConfig As Boolean
        Public Property blrbFromAllConfigs As Boolean
        Public Property blrbFromConfig As Boolean
        Public Property blrbFromConfigName As String
        Public Property oCheckInOptions As ucCheckinOptions.SettingCheckIn
    End Class

#End Region

End Class

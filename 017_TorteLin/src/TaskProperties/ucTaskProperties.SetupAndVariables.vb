Imports myPDMStandard2013
Imports EPDM.Interop.epdm

Namespace TaskProperties
Partial Friend Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    Private oConnection As New Data.OleDb.OleDbConnection

    ''' <summary>
    ''' Test d'ODBC 
    ''' </summary>
    ''' <param name="connectionString"></param>
    ''' <returns></returns>
    Function ODBCConnect_Test(connectionString As String) As Boolean
        Try
            Using cnd = New System.Data.Odbc.OdbcConnection(connectionString)
                cnd.Open()
                cnd.Close()
            End Using
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            myPDMStandard.myCAD_WriteInLog("Error in ODBCConnect_Test", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Test de connexion à la DB
    ''' </summary>
    ''' <param name="connectionString"></param>
    ''' <returns></returns>
    Function OledbConnect_Test(connectionString As String) As Boolean
        Try
            Using cnd = New Data.OleDb.OleDbConnection(connectionString & ";Timeout=4")
                cnd.Open()
                cnd.Close()
            End Using
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            myPDMStandard.myCAD_WriteInLog("Error in 'OledbConnect_Test'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        '-----Groupes----'
        UcConcatFileName001.mcShowFirstSonVar = True
        UcConcatFileName001.mcShowFixValue = True
        UcConcatFileName001.mcShowPDMVar = True
        UcConcatFileName001.mcShowPDMVarFolder = True
        UcConcatFileName001.mcShowSysVar = True
        UcConcatFileName001.mcShowListCounter = True

        UcConcatFileName001.mcShowFirstSonVar = True
        UcConcatFileName001.mcShowFixValue = True
        UcConcatFileName001.mcShowPDMVar = True
        UcConcatFileName001.mcShowPDMVarFolder = True
        UcConcatFileName001.mcShowSysVar = True
        UcConcatFileName001.mcShowListCounter = False

        '-----CustomField----'
        UcConcatFileNameCustomField.mcShowFirstSonVar = True
        UcConcatFileNameCustomField.mcShowFixValue = True
        UcConcatFileNameCustomField.mcShowPDMVar = True
        UcConcatFileNameCustomField.mcShowPDMVarFolder = True
        UcConcatFileNameCustomField.mcShowSysVar = True
        UcConcatFileNameCustomField.mcShowListCounter = True

        UcConcatFileNameCustomField.mcShowFirstSonVar = True
        UcConcatFileNameCustomField.mcShowFixValue = True
        UcConcatFileNameCustomField.mcShowPDMVar = True
        UcConcatFileNameCustomField.mcShowPDMVarFolder = True
        UcConcatFileNameCustomField.mcShowSysVar = True
        UcConcatFileNameCustomField.mcShowListCounter = False

        '----Groupes-----'
        UcConcatFileNameGroup.mcShowFirstSonVar = True
        UcConcatFileNameGroup.mcShowFixValue = True
        UcConcatFileNameGroup.mcShowPDMVar = True
        UcConcatFileNameGroup.mcShowPDMVarFolder = True
        UcConcatFileNameGroup.mcShowSysVar = True
        UcConcatFileNameGroup.mcShowListCounter = True

        UcConcatFileNameGroup.mcShowFirstSonVar = True
        UcConcatFileNameGroup.mcShowFixValue = True
        UcConcatFileNameGroup.mcShowPDMVar = True
        UcConcatFileNameGroup.mcShowPDMVarFolder = True
        UcConcatFileNameGroup.mcShowSysVar = True
        UcConcatFileNameGroup.mcShowListCounter = False

    End Sub

#Region "group Maj/Update/Replace"
    ''' <summary>
    ''' Evénement sélection d'un variable dans la liste déroulante 
    ''' et saisie dynamique de la sélection avec séparateur(;)
    ''' Permet une sélection multi-variable dans la textebox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfcbListVarMAJ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbListVarMAJ.SelectedIndexChanged
        ' évènements sélection dans la liste déroulante VarMAJ
        ' ajout dans textbox avec rajout automatique séparateur ';'
        If swftbVarMAJ.Text = "" Then
            swftbVarMAJ.Text = swfcbListVarMAJ.Text
        Else
            If swftbVarMAJ.Text.EndsWith(";") Then
                swftbVarMAJ.Text += swfcbListVarMAJ.Text
            Else
                swftbVarMAJ.Text += ";" + swfcbListVarMAJ.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Evénement sélection d'un variable dans la liste déroulante 
    ''' et saisie dynamique de la sélection avec séparateur(;)
    ''' Permet une sélection multi-variable dans la textebox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfcbListVarUpdate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbListVarUpdate.SelectedIndexChanged
        ' évènements sélection dans la liste déroulante VarUpdate
        ' ajout dans textbox avec rajout automatique séparateur ';'
        If swftbVarUpdate.Text = "" Then
            swftbVarUpdate.Text = swfcbListVarUpdate.Text
        Else
            If swftbVarUpdate.Text.EndsWith(";") Then
                swftbVarUpdate.Text += swfcbListVarUpdate.Text
            Else
                swftbVarUpdate.Text += ";" + swfcbListVarUpdate.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Evénement sélection d'un variable dans la liste déroulante 
    ''' et saisie dynamique de la sélection avec séparateur(;)
    ''' Permet une sélection multi-variable dans la textebox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfcbListVarReplace_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbListVarReplace.SelectedIndexChanged
        ' évènements sélection dans la liste déroulante VarReplace
        ' ajout dans textbox avec rajout automatique séparateur ';'
        If swftbVarReplace.Text = "" Then
            swftbVarReplace.Text = swfcbListVarReplace.Text
        Else
            If swftbVarReplace.Text.EndsWith(";") Then
                swftbVarReplace.Text += swfcbListVarReplace.Text
            Else
                swftbVarReplace.Text += ";" + swfcbListVarReplace.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Evénement touche clavier (CTRL+A) pour un SelectAll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swftbVarUpdate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swftbVarUpdate.KeyDown
        If e.Control AndAlso e.KeyCode = Windows.Forms.Keys.A Then
            swftbVarUpdate.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Evénement touche clavier (CTRL+A) pour un SelectAll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swftbVarReplace_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swftbVarReplace.KeyDown
        If e.Control AndAlso e.KeyCode = Windows.Forms.Keys.A Then
            swftbVarReplace.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Evénement touche clavier (CTRL+A) pour un SelectAll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swftbVarMAJ_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swftbVarMAJ.KeyDown
        If e.Control AndAlso e.KeyCode = Windows.Forms.Keys.A Then
            swftbVarMAJ.SelectAll()
        End If
    End Sub
#End Region

#Region "GUI Handler"
    ''' <summary>
    ''' Evenement du controle Numeric up down pour afficher les window properties (3.1,3.2...)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfnudNumberProperties_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfnudNumberProperties.ValueChanged
        If myPDMStandard IsNot Nothing Then
            '-----On dispose le control-----'
            Dim oListControl As New Collection
            Dim stControlNumber As String
            Dim i As Integer = 0
            Dim Decalage As Integer = 40
            Dim MaxControl As Integer = 0
            Dim arrayPropertyName(swftbPropertyName001.Items.Count - 1) As String

            '------Afficher les TextBox a partir de 2 propertés
            Try

                i = 0
                For Each stPropertyName As String In swftbPropertyName001.Items
                    arrayPropertyName(i) = stPropertyName
                    i += 1
                Next

                For Each oControl As Control In GetControls({SplitContainer1.Panel1, SplitContainer1.Panel2})
                    stControlNumber = Microsoft.VisualBasic.Right(oControl.Name, 3)

                    If IsNumeric(stControlNumber) Then
                        If CInt(stControlNumber) > swfnudNumberProperties.Value Then
                            oListControl.Add(oControl)
                        End If
                        If MaxControl < CInt(stControlNumber) Then
                            MaxControl = CInt(stControlNumber)
                        End If
                    End If
                Next

                For Each octrl As Control In oListControl
                    octrl.Dispose()
                    swfnudNumberProperties.Tag = swfnudNumberProperties.Value
                Next

                If swfnudNumberProperties.Value > 1 Then
                    Dim intNumberProperties As Integer = Convert.ToInt32(swfnudNumberProperties.Value)
                    For i = 2 To intNumberProperties
                        stControlNumber = Format$(i, "00#")
                        If CInt(swfnudNumberProperties.Tag) < i Then
                            '------CheckBox-----'
                            Dim SwfcbPropertyCheck As New CheckBox
                            Dim SwftbPropertyName As New ComboBox
                            Dim SwftbProperty As New TextBox
                            Dim swfUcConcatFileName As New ucConcatFileName
                            Dim swfbPropertyButton As New Button


                            SwfcbPropertyCheck.Visible = False

                            SwfcbPropertyCheck.Name = "swfcbPropertyCheck" + stControlNumber
                            SwfcbPropertyCheck.Parent = SplitContainer1.Panel1
                            SwfcbPropertyCheck.Text = CStr(i)
                            SwfcbPropertyCheck.AutoSize = swfcbPropertyCheck001.AutoSize
                            SwfcbPropertyCheck.CheckAlign = swfcbPropertyCheck001.CheckAlign
                            SwfcbPropertyCheck.Top = swfcbPropertyCheck001.Top + (Decalage * (i - 1)) + 3
                            SwfcbPropertyCheck.Left = swfcbPropertyCheck001.Left
                            SwfcbPropertyCheck.Width = swfcbPropertyCheck001.Width
                            SwfcbPropertyCheck.Anchor = swfcbPropertyCheck001.Anchor
                            '------TextBox----'
                            swfUcConcatFileName.Visible = False
                            swfUcConcatFileName.Name = "UcConcatFileName" + stControlNumber
                            swfUcConcatFileName.Parent = SplitContainer1.Panel2
                            swfUcConcatFileName.Top = UcConcatFileName001.Top + (Decalage * (i - 1))
                            swfUcConcatFileName.Left = UcConcatFileName001.Left
                            swfUcConcatFileName.Anchor = UcConcatFileName001.Anchor
                            swfUcConcatFileName.Width = UcConcatFileName001.Width
                            swfUcConcatFileName.Anchor = UcConcatFileName001.Anchor
                            swfUcConcatFileName.loadData(EdmVault, myPDMStandard.iLanguage) ' Charge le language et le charge donc les boutons
                            swfUcConcatFileName.Visible = True
                            swfUcConcatFileName.mcShowFirstSonVar = True
                            swfUcConcatFileName.mcShowFixValue = True
                            swfUcConcatFileName.mcShowListCounter = True
                            swfUcConcatFileName.mcShowPDMVar = True
                            swfUcConcatFileName.mcShowPDMVarFolder = True
                            swfUcConcatFileName.mcShowSysVar = True


                            '-----ComboBox-----'
                            SwftbPropertyName.Visible = False
                            SwftbPropertyName.Name = "swftbPropertyName" + stControlNumber
                            SwftbPropertyName.Parent = SplitContainer1.Panel1
                            SwftbPropertyName.Top = swftbPropertyName001.Top + (Decalage * (i - 1))
                            SwftbPropertyName.Left = swftbPropertyName001.Left
                            SwftbPropertyName.Width = swftbPropertyName001.Width
                            SwftbPropertyName.Anchor = swftbPropertyName001.Anchor
                            SwftbPropertyName.Items.AddRange(arrayPropertyName)
                            SwftbPropertyName.Visible = True
                            swfnudNumberProperties.Tag = CInt(swfnudNumberProperties.Tag) + 1

                            '-----Button-----'
                            Dim swfEventTextChanged As New EventTextChange(SwfcbPropertyCheck)
                            swfEventTextChanged.swEventComboBox = SwftbPropertyName
                            swfEventTextChanged.oTaskProperties = Me
                            swfEventTextChanged.swEventUcConcatFileName = swfUcConcatFileName
                            swfEventTextChanged.oCustomizeValue = swfcbCustomizeValues
                            Dim swfEventButton As New EventButton(SwftbPropertyName, SwftbProperty)
                            swfEventButton.swEventsButton = swfbPropertyButton

                        End If
                    Next
                End If

                Label11.SendToBack()
                SplitContainer1.Height = UcConcatFileName001.Top + (Decalage * Convert.ToInt32(swfnudNumberProperties.Value)) + 12

            Catch ex As Exception
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End If


    End Sub

    Public Function GetControls(oParents() As Control) As List(Of Control)
        Dim listControl As New List(Of Control)
        For Each oParent As Control In oParents
            For Each oCtrl As Control In oParent.Controls
                listControl.Add(oCtrl)
            Next
        Next
        Return listControl
    End Function

    Public Function GetControlTextByName(ByRef stName As String, ByRef oControls As List(Of Control)) As String
        For Each oControl As Control In oControls
            If oControl.Name = stName Then
                If oControl.Name.Contains("UcConcat") Then
                    Return DirectCast(oControl, ucConcatFileName).TextValue

                Else
                    Return oControl.Text
                End If
            End If
        Next
        Return ""
    End Function

    Public Function GetControlByName(ByRef stName As String, ByRef oControls As List(Of Control)) As Control
        For Each oControl As Control In oControls
            If oControl.Name = stName Then
                Return oControl
            End If
        Next
        Return Nothing
    End Function
    Private Class TreeViewSelect
        Public Location As Point
        Public MouseLocation As Point
        Public BoxSelect As Rectangle
    End Class

    ''' <summary>
    ''' evenement pour recuperer le nom de les properites soit depuis le tag, soit depuis une textbox (nom de les properites et valeur)
    ''' </summary>
    Private Class EventTextChange
        Dim oCheckBox As CheckBox
        Public WithEvents swEventComboBox As ComboBox


        Public WithEvents oTaskProperties As ucTaskProperties
        Public WithEvents swEventUcConcatFileName As ucConcatFileName
        Public WithEvents oCustomizeValue As CheckBox
        Public WithEvents swEventPropertyCheck As CheckBox


        Public Sub swftbPropertyName_TextChanged(oTextBox As Control, oCheckBox As CheckBox)
            If oTextBox.Text = "" Then
                swEventUcConcatFileName.UcConcatValue.DeleteAllControls()
            End If
        End Sub

        Private Sub swEventComboBox_TextChanged(sender As Object, e As EventArgs) Handles swEventComboBox.TextChanged

            swftbPropertyName_TextChanged(sender, oCheckBox)
            If Not oCustomizeValue.Checked Then
                If swEventComboBox.Text <> String.Empty Then
                    If swEventUcConcatFileName.TextValue <> String.Empty Then
                        swEventUcConcatFileName.UcConcatValue.DeleteAllControls()
                    End If
                    If swEventUcConcatFileName.TextValue = String.Empty AndAlso swEventComboBox.Items.Contains(swEventComboBox.Text) Then
                        swEventUcConcatFileName.UcConcatValue.AddButton(UCConcatButton.TypeButton.FIXVar, swEventComboBox.Text, "|" + swEventComboBox.Text + "|", 0)
                        swEventUcConcatFileName.Enabled = False
                    End If

                End If

            End If
            Me.oTaskProperties.SaveTagUpdateChilds()

        End Sub


        Private Sub swEventUcConcatFileName_TextChanged(sender As Object, e As EventArgs) Handles swEventUcConcatFileName.ucConcatFileName_textChanged
            Me.oTaskProperties.SaveTagUpdateChilds()
        End Sub

        Public Sub New(_CheckBox As CheckBox)
            oCheckBox = _CheckBox
        End Sub
    End Class

    Private Class EventButton
        Dim oTextBoxValue As TextBox
        Dim oTextBoxName As ComboBox
        Public WithEvents swEventsButton As Button

        Public Sub New(_TextBoxName As ComboBox, _TextBoxValue As TextBox)
            oTextBoxValue = _TextBoxValue
            oTextBoxName = _TextBoxName
        End Sub

    End Class

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub

#End Region


#Region "Serialize/DeSerialize"

    Private Function Serialize(objectToSerialize As Object) As String
        Try
            Dim serializationString As String = Nothing
            Using memoryStream = New IO.MemoryStream()
                Dim bFormatter As Runtime.Serialization.Formatters.Binary.BinaryFormatter
                bFormatter = New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                bFormatter.Serialize(memoryStream, objectToSerialize)
                serializationString = Convert.ToBase64String(memoryStream.ToArray())
            End Using
            Return serializationString
        Catch e As Exception
            Return String.Empty
        End Try
    End Function

    Private Function DeSerialize(serializationString As String) As Object
        Dim oDll As myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll = Nothing
        Try
            Dim ProgramAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(Me.GetType())
            oDll = New myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll(ProgramAssembly.FullName)
            oDll.AddFolder(System.IO.Path.GetDirectoryName(New Uri(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase).LocalPath))
            oDll.SetAssemblyResolve()
            Dim obj As Object = Nothing
            Dim bytes = Convert.FromBase64String(serializationString)

            Using memoryStream = New IO.MemoryStream(bytes)
                Dim bFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.AssemblyFormat = Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple}
                obj = bFormatter.Deserialize(memoryStream)
            End Using
            Return obj
        Catch e As Exception
            If myPDMStandard IsNot Nothing Then myPDMStandard.myCAD_WriteErrInLog(e, Err, Nothing)
            Return Nothing
        Finally
            If oDll IsNot Nothing Then
                oDll.Dispose()
                oDll = Nothing
            End If
        End Try
    End Function

#End Region

    Private Sub swflstvType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swflstvType.SelectedIndexChanged

    End Sub

End Class
End Namespace

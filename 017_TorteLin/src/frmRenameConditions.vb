' Dialog that defines a rename condition: a condition name, one of three modes (always, compare a
' vault variable's value, or compare a composed value built in UcConcatFileNameGroup), and the
' variable to rename. The caller constructs it with the vault and the standard object, calls
' LoadData to fill the combo boxes, then shows it. The three radio-button handlers swap the
' visible panel and resize the form to fit the chosen mode. OK closes with DialogResult.OK only
' after MissingInfo finds every field the chosen mode needs.
Imports EPDM.Interop.epdm
Friend Class frmRenameConditions

    Private edmVault As IEdmVault5
    Private myPDMStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Keeps the vault and standard object for LoadData and MissingInfo, and sets which value
    ''' sources the composition control offers before LoadData fills it.
    ''' </summary>
    Public Sub New(_edmVault As IEdmVault5, _myPDMStandard As myPDMStandard2013.Standard)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        edmVault = _edmVault
        myPDMStandard = _myPDMStandard

        ' Where a flag is set twice the later value holds, so every source is offered except the
        ' list counter.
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
#Region "Interface functions"
    ''' <summary>
    ''' Always mode needs no comparison input: both panels are hidden, the third radio button moves
    ''' up to y=135, and the form shrinks to 400, the same height LoadData sets at start.
    ''' </summary>
    Private Sub swfrbAlways_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAlways.CheckedChanged
        If swfrbAlways.Checked = True Then
            Panel1.Visible = False
            Panel2.Visible = False
            swfrbSysVarValue.Location = New Point(swfrbSysVarValue.Location.X, 135)
            Me.Size = New Size(Me.Size.Width, 400)
        End If
    End Sub

    ''' <summary>
    ''' Panel1 takes the space where the third radio button sat, so that button is pushed down to
    ''' y=217 and the form grows to 475 to keep it visible.
    ''' </summary>
    Private Sub swfrbVarValue_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbVarValue.CheckedChanged
        If swfrbVarValue.Checked = True Then
            Panel1.Visible = True
            Panel2.Visible = False
            swfrbSysVarValue.Location = New Point(swfrbSysVarValue.Location.X, 217)
            Me.Size = New Size(Me.Size.Width, 475)
        End If
    End Sub

    ''' <summary>
    ''' Panel2 is placed at y=160, just under its radio button at y=135, and the form grows to 490
    ''' to show it.
    ''' </summary>
    Private Sub swfrbSysVarValue_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbSysVarValue.CheckedChanged
        If swfrbSysVarValue.Checked = True Then
            Panel1.Visible = False
            Panel2.Visible = True
            swfrbSysVarValue.Location = New Point(swfrbSysVarValue.Location.X, 135)
            Panel2.Location = New Point(Panel2.Location.X, 160)
            Me.Size = New Size(Me.Size.Width, 490)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        'vérification
        If MissingInfo() = True Then Exit Sub

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
#Region "Private Function"
    ''' <summary>
    ''' Must run after construction and before the dialog is shown. Any exception is logged and
    ''' shown, and the form stays open with whatever was filled before the failure.
    ''' </summary>
    Public Sub LoadData()
        Dim mgr As IEdmVariableMgr5 = CType(edmVault, IEdmVariableMgr5)
        Dim pos As IEdmPos5 = Nothing
        Dim aVar As IEdmVariable5
        Dim ListVar As New List(Of String)
        Try

            pos = mgr.GetFirstVariablePosition()

            ' GetNextVariable returns the variable at pos and advances pos; the loop ends once pos
            ' is null.
            While Not pos.IsNull
                aVar = mgr.GetNextVariable(pos)
                ListVar.Add(aVar.Name)
            End While

            swfcbVarRename.Items.AddRange(ListVar.ToArray)
            swfcbVar.Items.AddRange(ListVar.ToArray)

            ' These eight labels, in this order, fill both condition-type combo boxes, so item 0
            ' is the default type.
            Dim ListTypeCondition As New List(Of String) From {
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg034"),
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg035"),
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg036"),
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg037"),
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg038"),
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg039"),
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg040"),
                myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg040-1")
            }

            swfcbTypeCondition.Items.AddRange(ListTypeCondition.ToArray)
            swfcbSysTypeCondition.Items.AddRange(ListTypeCondition.ToArray)

            ' Preselecting the first type means neither type box starts empty.
            swfcbTypeCondition.SelectedItem = swfcbTypeCondition.Items(0)
            swfcbSysTypeCondition.SelectedItem = swfcbTypeCondition.Items(0)

            UcConcatFileNameGroup.loadData(CType(edmVault, IEdmVault11), CInt(myPDMStandard.iLanguage))

            ' The form starts at the 400-pixel Always layout.
            UcConcatFileNameGroup.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.SysVar
            Me.Size = New Size(Me.Size.Width, 400)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            MessageBox.Show(Me, ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Returns True after warning on the first missing field, checked in this order: condition
    ''' name, the active mode's fields, then the variable to rename.
    ''' </summary>
    Private Function MissingInfo() As Boolean
        MissingInfo = True
        If swftbNameCondition.Text = String.Empty Then
            MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg060"), Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If

        ' Select Case True runs the first Case whose radio button is checked; in Always mode
        ' neither matches, so no comparison fields are required.
        Select Case True
            Case swfrbVarValue.Checked
                If swfcbVar.Text = String.Empty OrElse swfcbTypeCondition.Text = String.Empty OrElse swftbVarValue.Text = String.Empty Then
                    MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg061"), Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If
            Case swfrbSysVarValue.Checked
                If UcConcatFileNameGroup.TextValue = String.Empty OrElse swfcbSysTypeCondition.Text = String.Empty OrElse swftbSysVarValue.Text = String.Empty Then
                    MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg062"), Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If
        End Select

        If swfcbVarRename.Text = String.Empty Then
            MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg063"), Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If

        ' Reached only when every check passed.
        MissingInfo = False
    End Function

    ''' <summary>
    ''' Loading is done by the explicit LoadData call, not by this handler.
    ''' </summary>
    Private Sub frmRenameConditions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class

' A user control for composing a file-name pattern in the txtFields text box from vault variables
' and preset functions. loadData reads every variable name from the vault and fills the variables
' menu with submenus of up to ten names each. Clicking a variable inserts "|name|" into the text,
' and clicking a function item inserts that item's Tag string. Button1 opens the context menu that
' holds these items. Any edit resets the box to a regular font with black text. loadData must run
' before any error is logged, because the error handlers log through the Standard object it
' stores.
Option Explicit On
Option Strict On

Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library


Public Class ucFileNameField

    Private _riedmVault As IEdmVault11

    Private _ValidatedFont As Font
    ''' <summary>
    ''' Holds the font this control last applied, so the next text change can dispose it.
    ''' </summary>
    Private _DefautFont As Font
    Private myPDMStandard As Standard

    Public cTools As New myPDMStandard2013.Talsaro.ePDMCore.Library.Tools

    Public Sub New()

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub


    Public Sub loadData(ByVal v_riedmVault As IEdmVault11, _myPDMStandard As Standard)
        _riedmVault = v_riedmVault
        myPDMStandard = _myPDMStandard


        Dim riVar As IEdmVariable5
        Dim riVarMgr As IEdmVariableMgr5
        Dim riPosition As IEdmPos5
        Dim loListVariables As New List(Of String)

        Try


            'Récupération des variables

            If Not (_riedmVault Is Nothing) Then
                riVarMgr = DirectCast(_riedmVault, IEdmVariableMgr5)
                riPosition = riVarMgr.GetFirstVariablePosition
                ' Walks the vault's variable list until the position object reports the end,
                ' keeping the vault's order.
                While Not riPosition.IsNull
                    riVar = riVarMgr.GetNextVariable(riPosition)
                    loListVariables.Add(riVar.Name)
                End While

                Dim liCnt As Integer = loListVariables.Count
                Dim liSize As Integer = liCnt Mod 10


                ' Groups names in blocks of ten. For example, 23 names give blocks starting at 0,
                ' 10 and 20, and the last block covers indexes 20 to 22.
                For li As Integer = 0 To liCnt - 1 Step 10

                    Dim liIndexOf As Integer

                    ' Clamps the block end to the last index, so a short final block doesn't read
                    ' past the list.
                    If (li + 9) > (loListVariables.Count - 1) Then

                        liIndexOf = loListVariables.Count - 1

                    Else

                        liIndexOf = li + 9

                    End If

                    Dim lsFirst As String
                    ' Names of three or more characters are cut to three for the submenu label,
                    ' and shorter names are used whole. For example, a block from "Alpha" to
                    ' "Beta" is labeled "Alp - Bet".
                    If loListVariables(li).Length > 2 Then
                        lsFirst = loListVariables(li).Substring(0, 3)
                    Else
                        lsFirst = loListVariables(li)
                    End If

                    Dim lsLast As String
                    If loListVariables(liIndexOf).Length > 2 Then
                        lsLast = loListVariables(liIndexOf).Substring(0, 3)
                    Else
                        lsLast = loListVariables(liIndexOf)
                    End If

                    Dim tsmi As New ToolStripMenuItem()
                    tsmi.Name = lsFirst & " - " & lsLast
                    tsmi.Text = lsFirst & " - " & lsLast
                    For ii As Integer = li To liIndexOf
                        ' The variable name is stored as the item's Text, which AddVariableToText
                        ' reads back when the item is clicked.
                        Dim toolStrip1 As New ToolStripMenuItem(loListVariables(ii), Nothing, AddressOf AddVariableToText)
                        tsmi.DropDownItems.Add(toolStrip1)
                    Next

                    ' Nothing clears the menu first, so a second call appends another full set of
                    ' submenus.
                    Me.VariablesToolStripMenuItem.DropDownItems.Add(tsmi)

                Next



            End If


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport - ucFileNameField: erreur dans 'loadData'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try


    End Sub

    ''' <summary>
    ''' The Tag must hold a String, or DirectCast throws, and any exception here is swallowed
    ''' without logging.
    ''' </summary>
    Private Sub AddFunctionToText(ByVal sender As Object, ByVal e As EventArgs) Handles VersionDuFichierToolStripMenuItem.Click, DateDaujourdhuiToolStripMenuItem.Click, HorodatageToolStripMenuItem.Click, AnnéeToolStripMenuItem.Click, MinutesToolStripMenuItem.Click, SecondesToolStripMenuItem.Click, JoursToolStripMenuItem.Click, HeuresToolStripMenuItem.Click, ConfigurationToolStripMenuItem.Click, EtatToolStripMenuItem.Click

        Try

            Dim loIndex As Integer = txtFields.SelectionStart

            ' With the caret at position 0, the Tag is placed before the existing text.
            If loIndex <> 0 Then
                txtFields.Text = txtFields.Text.Insert(loIndex, DirectCast(CType(sender, ToolStripMenuItem).Tag, String))
            Else
                txtFields.Text = DirectCast(CType(sender, ToolStripMenuItem).Tag, String) & txtFields.Text
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub AddVariableToText(ByVal sender As Object, ByVal e As EventArgs)

        Try

            Dim loIndex As Integer = txtFields.SelectionStart
            ' For example, with text "AB", the caret at 1 and variable "X", the result is "A|X|B".
            ' With the caret at 0, the variable goes to the end instead.
            If loIndex <> 0 Then
                txtFields.Text = txtFields.Text.Insert(loIndex, "|" & CType(sender, ToolStripMenuItem).Text & "|")
            Else
                txtFields.Text = txtFields.Text & "|" & CType(sender, ToolStripMenuItem).Text & "|"
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport - ucFileNameField: erreur dans 'AddVariableToText'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try

            Me.ContextMenuStrip1.Show(Me, Button1.Location)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Protected Overridable Sub txtFields_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFields.TextChanged
        Try

            Dim loOldFont As Font = _DefautFont
            ' Builds a regular-style copy of the current font, keeping its family, size and unit.
            _DefautFont = New Font(txtFields.Font.FontFamily, txtFields.Font.Size, FontStyle.Regular, txtFields.Font.Unit)
            txtFields.Font = _DefautFont
            ' On the first change this variable is Nothing, so the designer's original font is
            ' never disposed, only the ones created here.
            If loOldFont IsNot Nothing Then loOldFont.Dispose()
            txtFields.ForeColor = Color.Black

        Catch ex As Exception

        End Try
    End Sub
End Class

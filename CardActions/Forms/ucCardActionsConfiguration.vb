' Edits the card buttons and their ordered actions in memory, then writes them back to the add-in
' options as one serialized dictionary. LoadData fills the button list and the command choices.
' After that, the tool buttons change the dictionary and redraw the action list. Nothing reaches
' the options until SaveDatas runs. Each action is set up through the form its own command
' returns.
Imports System.Drawing
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools

Namespace CardActions.Forms
    ''' <summary>
    ''' The options page of the card buttons: the buttons by name, and for the selected one its
    ''' actions in running order, each added from the commands offered and set up by its command.
    ''' </summary>
    Public Class ucCardActionsConfiguration
        Inherits UserControl

        Private _vault As IEdmVault5
        Private _standard As Standard
        Private _commands As List(Of ICardActionsCommand)
        ''' <summary>
        ''' Maps button names to their actions. This starting dictionary compares names without
        ''' regard to case; LoadData replaces it with the one LoadCardButtons returns.
        ''' </summary>
        Private _buttons As New Dictionary(Of String, List(Of CardAction))(StringComparer.OrdinalIgnoreCase)

        Private ReadOnly lstButtons As New ListBox With {.Dock = DockStyle.Fill}
        Private ReadOnly txtButton As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly lstActions As New ListBox With {.Dock = DockStyle.Fill}
        Private ReadOnly cboCommands As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}

        Public Sub New()
            ' The left column (40%) holds the button name box, the button list and its tools. The
            ' right column (60%) holds the command choice, the action list and its tools. The rows
            ' are 30 px, the remaining space, and 34 px.
            Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 3}
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 60))
            grid.RowStyles.Add(New RowStyle(SizeType.Absolute, 30))
            grid.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            grid.RowStyles.Add(New RowStyle(SizeType.Absolute, 34))
            grid.Controls.Add(txtButton, 0, 0)
            grid.Controls.Add(cboCommands, 1, 0)
            grid.Controls.Add(lstButtons, 0, 1)
            grid.Controls.Add(lstActions, 1, 1)
            grid.Controls.Add(Bar(Tool("Add", AddressOf AddButton), Tool("Remove", AddressOf RemoveButton)), 0, 2)
            grid.Controls.Add(Bar(Tool("Add", AddressOf AddAction), Tool("Remove", AddressOf RemoveAction), Tool("Up", Sub() MoveAction(-1)), Tool("Down", Sub() MoveAction(1)), Tool("Configure", AddressOf ConfigureAction)), 1, 2)
            Controls.Add(grid)
            AddHandler lstButtons.SelectedIndexChanged, Sub() ShowActions()
        End Sub

        Private Shared Function Tool(text As String, click As Action) As Button
            Dim b As New Button With {.Text = text, .AutoSize = True}
            AddHandler b.Click, Sub() click()
            Return b
        End Function

        Private Shared Function Bar(ParamArray buttons() As Button) As FlowLayoutPanel
            Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
            p.Controls.AddRange(buttons)
            Return p
        End Function

        Public Sub LoadData(vault As IEdmVault5, standard As Standard, config As myPDMtools_SaveLoadOptions(Of TaskConfigData), commands As List(Of ICardActionsCommand), parentWnd As Integer)
            _vault = vault
            _standard = standard
            ' Nothing entries are dropped so that each position in cboCommands is the same
            ' position in _commands, which AddAction relies on.
            _commands = commands.FindAll(Function(c) c IsNot Nothing)
            _buttons = CardActionsModel.LoadCardButtons(config)
            cboCommands.Items.Clear()
            For Each c As ICardActionsCommand In _commands
                cboCommands.Items.Add(c.CommandName)
            Next
            lstButtons.Items.Clear()
            For Each name As String In _buttons.Keys
                lstButtons.Items.Add(name)
            Next
        End Sub

        ''' <summary>
        ''' Stores the whole dictionary, with every action's settings, as one text in
        ''' CardActions_Datas; CardActionsModel.LoadCardButtons reads it back.
        ''' </summary>
        Public Sub SaveDatas(config As myPDMtools_SaveLoadOptions(Of TaskConfigData))
            config.Configuration.CardActions_Datas = [Shared].SerializeObject(_buttons)
        End Sub

        ''' <summary>
        ''' The list is looked up again from the selected name on each use, so any change made
        ''' through it changes the list held in _buttons.
        ''' </summary>
        Private ReadOnly Property SelectedActions As List(Of CardAction)
            Get
                If lstButtons.SelectedItem Is Nothing Then Return Nothing
                Return _buttons(CStr(lstButtons.SelectedItem))
            End Get
        End Property

        Private Sub ShowActions()
            lstActions.Items.Clear()
            If SelectedActions Is Nothing Then Return
            For Each a As CardAction In SelectedActions
                lstActions.Items.Add(a.Command.ToString() & " - " & a.Name)
            Next
        End Sub

        Private Sub AddButton()
            Dim name As String = txtButton.Text.Trim()
            ' A blank name, or one the dictionary already holds, does nothing.
            If name = "" OrElse _buttons.ContainsKey(name) Then Return
            _buttons.Add(name, New List(Of CardAction))
            ' Items.Add returns the new row's index. Selecting that row raises
            ' SelectedIndexChanged, which shows the new button's empty action list.
            lstButtons.SelectedIndex = lstButtons.Items.Add(name)
        End Sub

        Private Sub RemoveButton()
            If lstButtons.SelectedItem Is Nothing Then Return
            _buttons.Remove(CStr(lstButtons.SelectedItem))
            lstButtons.Items.Remove(lstButtons.SelectedItem)
            ShowActions()
        End Sub

        Private Sub AddAction()
            If SelectedActions Is Nothing OrElse cboCommands.SelectedIndex < 0 Then Return
            Dim c As ICardActionsCommand = _commands(cboCommands.SelectedIndex)
            ' The default name is the command name followed by the new position; for example, a
            ' third action that is a Pause becomes "Pause 3".
            SelectedActions.Add(New CardAction With {.Command = c.Command, .Name = c.CommandName & " " & (SelectedActions.Count + 1)})
            ShowActions()
        End Sub

        Private Sub RemoveAction()
            If SelectedActions Is Nothing OrElse lstActions.SelectedIndex < 0 Then Return
            SelectedActions.RemoveAt(lstActions.SelectedIndex)
            ShowActions()
        End Sub

        Private Sub MoveAction(offset As Integer)
            Dim i As Integer = lstActions.SelectedIndex
            ' The move must stay inside the list: moving the first action up (0 - 1) or the last
            ' one down does nothing.
            If SelectedActions Is Nothing OrElse i < 0 OrElse i + offset < 0 OrElse i + offset >= SelectedActions.Count Then Return
            Dim a As CardAction = SelectedActions(i)
            SelectedActions.RemoveAt(i)
            SelectedActions.Insert(i + offset, a)
            ShowActions()
            ' ShowActions cleared the list, so the moved action is selected again at its new
            ' place.
            lstActions.SelectedIndex = i + offset
        End Sub

        Private Sub ConfigureAction()
            If SelectedActions Is Nothing OrElse lstActions.SelectedIndex < 0 Then Return
            Dim a As CardAction = SelectedActions(lstActions.SelectedIndex)
            ' The first command of the action's kind edits the action. If no command matches, or
            ' Config returns Nothing, no dialog opens.
            Dim command As ICardActionsCommand = _commands.Find(Function(c) c.Command = a.Command)
            Dim frm As Form = command?.Config(a, _standard, CType(_vault, EdmVault5))
            ' The dialog changes the action object held in _buttons, so the change is kept in the
            ' options only when SaveDatas later serializes the dictionary.
            If frm IsNot Nothing Then frm.ShowDialog(Me)
        End Sub
    End Class
End Namespace

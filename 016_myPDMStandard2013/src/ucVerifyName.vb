' Edits a list of name-check entries, each pairing a location with a concatenation string, in a
' two-column grid. LoadData fills the grid from the caller's list, translates the headers and sets
' whether the grid and buttons can be used. StoreData reads the rows back into a new list. The
' nested cell, column and editing-control classes put a ucFileNameField or a ucPathVault inside a
' grid cell. Their editors read the vault and Standard from Shared fields that LoadData sets, so
' LoadData has to run before any cell is edited.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports System.ComponentModel

Public Class ucVerifyName

    ''' <summary>
    ''' LoadData replaces this with the caller's list. StoreData ignores it and builds a separate
    ''' local list from the grid.
    ''' </summary>
    Dim lstNamesFiles As New List(Of TaskConfigData.PDMCheckNamesFiles)
    ''' <summary>
    ''' Shared so the nested editing controls can reach these values without a reference to a
    ''' ucVerifyName instance. Whichever instance calls LoadData last supplies them to every editor.
    ''' </summary>
    Private Shared myPDMStandard As Standard
    Private Shared edmVault As IEdmVault5

    ''' <summary>
    ''' Clears the grid, then adds one row per entry in the given list. EnabledControls switches the
    ''' grid and both toolbar buttons on or off together. A Nothing list leaves the grid empty.
    ''' </summary>
    Public Sub LoadData(ByVal _myPDMStandard As Standard,
                        ByVal _edmVault As IEdmVault5,
                        ByVal _lstNamesFiles As List(Of TaskConfigData.PDMCheckNamesFiles),
                        ByVal EnabledControls As Boolean)
        ' 1ere étape: on charge les données

        myPDMStandard = _myPDMStandard
        edmVault = _edmVault
        lstNamesFiles = _lstNamesFiles

        '******************************************************
        ' on nettoie la grid
        '******************************************************
        DataGridView4.Rows.Clear()
        ' Column 0 holds the location and column 1 the concatenation, the same order that
        ' StoreData reads them back.
        DataGridView4.Columns(0).HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg054", "", "", "", "", "", "")
        DataGridView4.Columns(1).HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg055", "", "", "", "", "", "")

        If EnabledControls Then
            DataGridView4.Enabled = True
            ToolStripButton3.Enabled = True
            ToolStripButton4.Enabled = True
        Else
            DataGridView4.Enabled = False
            ToolStripButton3.Enabled = False
            ToolStripButton4.Enabled = False
        End If

        '******************************************************
        ' on charge les lignes
        '******************************************************
        If lstNamesFiles IsNot Nothing Then
            ' i is the index of the row just appended. It matches the loop count because the grid
            ' was emptied above, so the first entry goes to row 0, the second to row 1, and so on.
            Dim i As Integer = 0

            For Each Extension As TaskConfigData.PDMCheckNamesFiles In lstNamesFiles
                DataGridView4.Rows.Add()

                ' Runs for every loaded entry, so the remove button ends up enabled whenever the
                ' list has at least one entry, whatever EnabledControls was.
                ToolStripButton4.Enabled = True
                DataGridView4.Item(0, i).Value = Extension.sEmplacement
                DataGridView4.Item(1, i).Value = Extension.sConcat

                i = i + 1
            Next
        End If

        ' With no rows there is nothing to remove. This also covers a Nothing or empty list.
        If DataGridView4.Rows.Count = 0 Then
            ToolStripButton4.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds a new list with one entry per grid row, taking cell 0 as the location and cell 1 as
    ''' the concatenation. An empty grid gives an empty list. If reading a row throws, the error is
    ''' logged and the entries collected up to that row are returned.
    ''' </summary>
    Public Function StoreData() As List(Of TaskConfigData.PDMCheckNamesFiles)

        Dim lstNamesFiles As New List(Of TaskConfigData.PDMCheckNamesFiles)

        Try
            Dim TmpExtension As TaskConfigData.PDMCheckNamesFiles
            Dim Empl As String
            Dim Concat As String

            If DataGridView4.Rows.Count > 0 Then
                For Each row As DataGridViewRow In DataGridView4.Rows

                    ' Reset on each pass so a value from the previous row cannot carry over.
                    Empl = Nothing
                    Concat = Nothing

                    ' Emplacement
                    Empl = row.Cells(0).Value
                    ' Concaténation
                    Concat = row.Cells(1).Value

                    ' Each row becomes its own PDMCheckNamesFiles, in grid order, so the returned
                    ' list keeps the row order shown.
                    TmpExtension = New TaskConfigData.PDMCheckNamesFiles(Empl, Concat)
                    lstNamesFiles.Add(TmpExtension)
                Next
            End If

            Return lstNamesFiles
        Catch ex As Exception
            ' Returns the partial list rather than Nothing, so callers always get a list.
            myPDMStandard.myCAD_WriteInLog("PDMReport - ucVerifyName: erreur dans 'StoreData'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return lstNamesFiles
        End Try
    End Function

#Region "ToolStrip"

    ''' <summary>
    ''' Appends an empty row. Once it exists, removing becomes possible, so the remove button is
    ''' enabled.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        DataGridView4.Rows.Add()
        ToolStripButton4.Enabled = True
    End Sub
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Removes the row holding the current cell, then disables the remove button once the grid
        ' is empty.
        DataGridView4.Rows.Remove(DataGridView4.CurrentRow)
        If DataGridView4.Rows.Count = 0 Then
            ToolStripButton4.Enabled = False
        End If
    End Sub

#End Region

#Region "TextBoxSelectCell"

    ''' <summary>
    ''' A grid cell whose editor is a TextBoxSelectEditingControl. Its value is a String, and a new
    ''' row starts with an empty string.
    ''' </summary>
    Public Class TextBoxSelectCell
        'This TextBoxSelectCell will be related to a TextBoxSelectColumn. As the cell template of the column.
        Inherits DataGridViewTextBoxCell

        Public Sub New()
            'Constructor.
            'Nothing to do.
        End Sub

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, _
           initialFormattedValue As Object, _
           dataGridViewCellStyle As DataGridViewCellStyle)
            'Override the InitializedEditingControl so we can set the TextBoxText properly

            MyBase.InitializeEditingControl(rowIndex, _
                                            initialFormattedValue, _
                                            dataGridViewCellStyle)

            ' The grid builds its editing control from EditType, so this cast matches. The cell's
            ' value is then copied into the hosted text box, which starts the edit with the stored
            ' text.
            Dim ctl As TextBoxSelectEditingControl = DirectCast(DataGridView.EditingControl, TextBoxSelectEditingControl)

            ctl.txtFields.Text = CStr(Value)
        End Sub

        ''' <summary>
        ''' The grid creates and reuses an editor of this type whenever a cell of this kind enters
        ''' edit mode.
        ''' </summary>
        Public Overrides ReadOnly Property EditType() As Type
            'Return the type of the editing contol that TextBoxCell uses.
            Get
                Return GetType(TextBoxSelectEditingControl)
            End Get
        End Property

        Public Overrides ReadOnly Property ValueType() As Type
            'Return the type of the value that TextBoxCell contains.
            Get
                Return GetType(String)
            End Get
        End Property

        Public Overrides ReadOnly Property DefaultNewRowValue() As Object
            'Use the empty string as the new row default value.
            Get
                Return String.Empty
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column whose template is a TextBoxSelectCell, so every row it creates gets that cell type
    ''' and its editor.
    ''' </summary>
    Public Class TextBoxSelectColumn
        'This TextBoxSelectColumn will be used as a column in the dataGridView.
        'The column's CellTemplate will be set to a TextBoxSelectCell.
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New TextBoxSelectCell())
        End Sub

        ''' <summary>
        ''' The setter accepts Nothing, or a cell whose runtime type is assignable from
        ''' TextBoxSelectCell, meaning TextBoxSelectCell itself or one of its base types. Any other
        ''' cell type throws InvalidCastException.
        ''' </summary>
        Public Overrides Property CellTemplate() As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(value As DataGridViewCell)
                'Ensure that the cell used for the template is a TextBoxSelectCell
                If value IsNot Nothing AndAlso Not value.[GetType]().IsAssignableFrom(GetType(TextBoxSelectCell)) Then
                    Throw New InvalidCastException("La cellule doit être un TextBoxSelectCell")
                End If

                MyBase.CellTemplate = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' A ucFileNameField hosted inside a grid cell. Its txtFields text is the value exchanged with
    ''' the cell, in both directions.
    ''' </summary>
    Public Class TextBoxSelectEditingControl
        Inherits ucFileNameField
        Implements IDataGridViewEditingControl
        'Implements the IDataGridViewEditingControl interface.

#Region "IDataGridViewEditingControl"

        ''' <summary>
        ''' These three fields only store what the grid assigns through the interface properties
        ''' below.
        ''' </summary>
        Private dataGridViewControl As DataGridView
        Private rowIndexNum As Integer
        ''' <summary>
        ''' Set to True on each text change. The grid reads it through EditingControlValueChanged to
        ''' know whether to commit.
        ''' </summary>
        Private valueIsChanged As Boolean = False

        Public Sub New()
            'Nothing to do.
        End Sub

        ''' <summary>
        ''' Takes font and colours from the cell style so the hosted control matches the cell it
        ''' covers.
        ''' </summary>
        Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) _
                    Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Me.Font = dataGridViewCellStyle.Font
            Me.ForeColor = dataGridViewCellStyle.ForeColor
            Me.BackColor = dataGridViewCellStyle.BackColor
        End Sub

        Public Property EditingControlDataGridView() As DataGridView _
                    Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return dataGridViewControl
            End Get
            Set(value As DataGridView)
                dataGridViewControl = value
            End Set
        End Property

        ''' <summary>
        ''' Getting returns the text box contents and setting writes into it, so the formatted value
        ''' and the text are always the same string.
        ''' </summary>
        Public Property EditingControlFormattedValue() As Object _
                    Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Me.txtFields.Text.ToString()
            End Get
            Set(value As Object)
                Me.txtFields.Text = CStr(value)
            End Set
        End Property

        Public Property EditingControlRowIndex() As Integer _
                    Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return rowIndexNum
            End Get
            Set(value As Integer)
                rowIndexNum = value
            End Set
        End Property

        Public Property EditingControlValueChanged() As Boolean _
                    Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return valueIsChanged
            End Get
            Set(value As Boolean)
                valueIsChanged = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True for every key, so the keys the grid asks about stay with the hosted control
        ''' instead of being used for grid navigation.
        ''' </summary>
        Public Function EditingControlWantsInputKey(keyData As Keys, _
                   dataGridViewWantsInputKey As Boolean) _
                   As Boolean _
                   Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Return True
        End Function

        Public ReadOnly Property EditingPanelCursor() As Cursor _
                 Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return MyBase.Cursor
            End Get
        End Property

        ''' <summary>
        ''' Returns the text unchanged, whatever error context the grid passes.
        ''' </summary>
        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object _
                    Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Me.txtFields.Text.ToString()
        End Function

        ''' <summary>
        ''' Each time editing starts, the control is reloaded from the Shared vault and Standard
        ''' that ucVerifyName.LoadData stored. The CType needs that vault to implement IEdmVault11;
        ''' otherwise it throws InvalidCastException.
        ''' </summary>
        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) _
                    Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            loadData(CType(ucVerifyName.edmVault, IEdmVault11), ucVerifyName.myPDMStandard)
        End Sub

        ''' <summary>
        ''' False, so the grid does not move the editor when its value changes.
        ''' </summary>
        Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
                    Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

#End Region


        ''' <summary>
        ''' Marks the edit as changed and the cell as dirty before running the base handler, so
        ''' typed or selected text is committed to the cell when editing ends.
        ''' </summary>
        Protected Overrides Sub txtFields_TextChanged(sender As Object, e As EventArgs)
            valueIsChanged = True
            ' Tells the grid that the current cell has an uncommitted change. Without this, the
            ' grid would not know to take the new text as the cell value.
            Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
            MyBase.txtFields_TextChanged(sender, e)
        End Sub
    End Class

#End Region

    ''' <summary>
    ''' The path counterpart of TextBoxSelectCell. Its editor is a TextBoxSelectPathEditingControl,
    ''' its value is a String, and new rows start empty.
    ''' </summary>
    Public Class TextBoxSelectPathCell
        'This TextBoxSelectCell will be related to a TextBoxSelectColumn. As the cell template of the column.
        Inherits DataGridViewTextBoxCell

        Public Sub New()
            'Constructor.
            'Nothing to do.
        End Sub

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, _
           initialFormattedValue As Object, _
           dataGridViewCellStyle As DataGridViewCellStyle)
            'Override the InitializedEditingControl so we can set the TextBoxText properly

            MyBase.InitializeEditingControl(rowIndex, _
                                            initialFormattedValue, _
                                            dataGridViewCellStyle)

            Dim ctl As TextBoxSelectPathEditingControl = DirectCast(DataGridView.EditingControl, TextBoxSelectPathEditingControl)

            ' RowIndex is -1 for a cell that is not tied to a concrete row. The value is copied
            ' into the editor only for a real row.
            If Not Me.RowIndex = -1 Then
                ctl.txtFields.Text = CStr(Value)
            End If

        End Sub

        Public Overrides ReadOnly Property EditType() As Type
            'Return the type of the editing contol that TextBoxCell uses.
            Get
                Return GetType(TextBoxSelectPathEditingControl)
            End Get
        End Property

        Public Overrides ReadOnly Property ValueType() As Type
            'Return the type of the value that TextBoxCell contains.
            Get
                Return GetType(String)
            End Get
        End Property

        Public Overrides ReadOnly Property DefaultNewRowValue() As Object
            'Use the empty string as the new row default value.
            Get
                Return String.Empty
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column whose template is a TextBoxSelectPathCell. The setter applies the same assignability
    ''' check as TextBoxSelectColumn.
    ''' </summary>
    Public Class TextBoxPathColumn
        'This TextBoxSelectColumn will be used as a column in the dataGridView.
        'The column's CellTemplate will be set to a TextBoxSelectCell.
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New TextBoxSelectPathCell)
        End Sub

        Public Overrides Property CellTemplate() As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(value As DataGridViewCell)
                'Ensure that the cell used for the template is a TextBoxSelectCell
                If value IsNot Nothing AndAlso Not value.[GetType]().IsAssignableFrom(GetType(TextBoxSelectPathCell)) Then
                    Throw New InvalidCastException("La cellule doit être un TextBoxSelectCell")
                End If

                MyBase.CellTemplate = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A ucPathVault hosted inside a grid cell. A folder picked with its browse button is written
    ''' to txtFields, which raises TextChanged and so reaches the override below, committing the
    ''' relative path to the cell.
    ''' </summary>
    Public Class TextBoxSelectPathEditingControl
        Inherits ucPathVault
        Implements IDataGridViewEditingControl
        'Implements the IDataGridViewEditingControl interface.

#Region "IDataGridViewEditingControl"

        Private dataGridViewControl As DataGridView
        Private rowIndexNum As Integer
        Private valueIsChanged As Boolean = False

        Public Sub New()
            'Nothing to do.
        End Sub

        Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) _
                    Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Me.Font = dataGridViewCellStyle.Font
            Me.ForeColor = dataGridViewCellStyle.ForeColor
            Me.BackColor = dataGridViewCellStyle.BackColor
        End Sub

        Public Property EditingControlDataGridView() As DataGridView _
                    Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return dataGridViewControl
            End Get
            Set(value As DataGridView)
                dataGridViewControl = value
            End Set
        End Property

        Public Property EditingControlFormattedValue() As Object _
                    Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Me.txtFields.Text.ToString()
            End Get
            Set(value As Object)
                Me.txtFields.Text = CStr(value)
            End Set
        End Property

        Public Property EditingControlRowIndex() As Integer _
                    Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return rowIndexNum
            End Get
            Set(value As Integer)
                rowIndexNum = value
            End Set
        End Property

        Public Property EditingControlValueChanged() As Boolean _
                    Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return valueIsChanged
            End Get
            Set(value As Boolean)
                valueIsChanged = value
            End Set
        End Property

        Public Function EditingControlWantsInputKey(keyData As Keys, _
                   dataGridViewWantsInputKey As Boolean) _
                   As Boolean _
                   Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Return True
        End Function

        Public ReadOnly Property EditingPanelCursor() As Cursor _
                 Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return MyBase.Cursor
            End Get
        End Property

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object _
                    Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Me.txtFields.Text.ToString()
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) _
                    Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            ' Passes the Shared vault and Standard into ucPathVault.loadData. This gives the
            ' browse dialog its vault root and translated title on every edit.
            loadData(CType(ucVerifyName.edmVault, IEdmVault11), ucVerifyName.myPDMStandard)
        End Sub

        Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
                    Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

#End Region


        ''' <summary>
        ''' ucPathVault declares this handler Overridable with Handles txtFields.TextChanged, so the
        ''' event calls this override. It flags the change and dirties the cell, then lets the base
        ''' reset the font and colour.
        ''' </summary>
        Protected Overrides Sub txtFields_TextChanged(sender As Object, e As EventArgs)
            valueIsChanged = True
            Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
            MyBase.txtFields_TextChanged(sender, e)
        End Sub
    End Class

End Class

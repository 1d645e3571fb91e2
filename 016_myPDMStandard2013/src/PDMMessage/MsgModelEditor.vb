' Edits the text fields of a message model in a dialog built in code and stores the result in the
' vault. Edit copies the five named String properties into text boxes by reflection, and on OK
' copies them back into the model. It then calls Save, which rewrites the whole stored list of
' models.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Context
Imports myPDMStandard2013.PDMMessage.Models

''' <summary>
''' The dialog of a message model (name, description, subject, introduction, conclusion); on OK the
''' model is stored in the vault's list of models, replacing the one of the same ID.
''' </summary>
Friend Module MsgModelEditor
    ''' <summary>
    ''' Each name must be a String property of MsgModel, because the properties are read and written
    ''' by reflection.
    ''' </summary>
    Private ReadOnly TextFields As String() = {"Name", "Description", "Subject", "Introduction", "Conclusion"}

    Function Edit(ByVal owner As IWin32Window, ByVal vault As IEdmVault5, ByVal model As MsgModel) As Boolean
        Using dlg As New Form With {.Text = "PDMMessage", .Size = New Size(500, 360), .StartPosition = FormStartPosition.CenterParent}
            Dim fields As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
            Dim boxes As New Dictionary(Of String, TextBox)
            For Each name As String In TextFields
                Dim isLong As Boolean = name = "Introduction" OrElse name = "Conclusion"
                fields.Controls.Add(New Label With {.Text = name, .AutoSize = True})
                Dim box As New TextBox With {.Width = 350, .Multiline = isLong, .Height = If(isLong, 60, 20),
                    .Text = CStr(GetType(MsgModel).GetProperty(name).GetValue(model, Nothing))}
                boxes(name) = box
                fields.Controls.Add(box)
            Next
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            dlg.Controls.Add(fields)
            dlg.Controls.Add(ok)
            dlg.AcceptButton = ok
            ' Closing or cancelling the dialog, or leaving the name blank, returns False and saves
            ' nothing; the model may already hold no changes.
            If dlg.ShowDialog(owner) <> DialogResult.OK OrElse boxes("Name").Text.Trim() = "" Then Return False
            For Each pair In boxes
                GetType(MsgModel).GetProperty(pair.Key).SetValue(model, pair.Value.Text, Nothing)
            Next
        End Using
        Save(vault, model)
        Return True
    End Function

    Sub Save(ByVal vault As IEdmVault5, ByVal model As MsgModel)
        Dim context As New ListOfModelContext(vault)
        Dim models As List(Of MsgModel) = If(context.SerializedItemValue, New List(Of MsgModel))
        ' Removing by Id and then appending makes an edited model move to the end of the list; a
        ' model with a new Id is simply appended.
        models.RemoveAll(Function(m) m.Id = model.Id)
        models.Add(model)
        context.SerializedItemValue = models
        context.SaveChanges()
    End Sub
End Module

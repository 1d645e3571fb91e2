''' <summary>The history of the files chosen in the result window: one row per event, file by file.</summary>
Public Class swffHistory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dock Fill gives the list the whole client area, and FullRowSelect highlights a complete
    ''' event row.
    ''' </summary>
    Friend WithEvents swflvHistory As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _cVault As IEdmVault5, ByVal lstFiles As List(Of String))
        Me.Name = "swffHistory"
        Me.Text = "PDMReport"
        Me.Size = New Size(700, 400)
        Me.Controls.Add(swflvHistory)
        For Each sCol In {"File", "Type", "User", "Date", "Comment"}
            swflvHistory.Columns.Add(sCol, 130)
        Next
        For Each sFile As String In lstFiles
            ' A path that yields no file object is skipped and adds no rows.
            Dim oFile As IEdmFile5 = _cVault.GetFileFromPath(sFile)
            If oFile Is Nothing Then Continue For
            ' A new history utility is made for each file and only that file is added to it, so
            ' each GetHistory call returns the events of that one file.
            Dim oHistory As IEdmHistory = _cVault.CreateUtility(EdmUtility.EdmUtil_History)
            oHistory.AddFile(oFile.ID)
            Dim items() As EdmHistoryItem = Nothing
            oHistory.GetHistory(items)
            ' GetHistory fills items by reference; when it stays Nothing the file adds no rows.
            If items Is Nothing Then Continue For
            For Each item As EdmHistoryItem In items
                ' Values follow the column order set above; the event type enum is shown by its
                ' name through ToString.
                swflvHistory.Items.Add(New ListViewItem({oFile.Name, item.meType.ToString, item.mbsUserName, item.moDate.ToString, item.mbsComment}))
            Next
        Next
    End Sub
End Class

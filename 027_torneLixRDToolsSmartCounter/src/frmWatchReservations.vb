' Shows the reservation ranges of one counter in a sortable, searchable ListView and lets the user
' export them. On load, each clRangeCounter of the active counter becomes a row, and a
' clTypeCounter built from that range is stored in the row's Tag. The export handlers for the
' selected row read that Tag object and hand it to ClCounters, which writes the files. The search
' box rebuilds the visible rows from lstItem, so lstItem must be filled by the load handler before
' filtering is useful.
Imports System.IO
Imports System.Text
Public Class frmWatchReservations
    ''' <summary>
    ''' Set once in the constructor and read by every handler; Load reads ActiveCounter's range list
    ''' directly, so it must not be Nothing.
    ''' </summary>
    Private ActiveCounter As clTypeCounter
    Private LightLibrary As ClLightLibrary
    Private clCounter As ClCounters
    ''' <summary>
    ''' Holds every row built at load, including rows the search filter hides, so the full list can
    ''' be restored or filtered again.
    ''' </summary>
    Private lstItem As New List(Of ListViewItem)
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfbOK.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Stores the three shared objects after InitializeComponent; the Load event runs later, so the
    ''' rows are built only once the form is shown.
    ''' </summary>
    Public Sub New(ByVal _ActiveCounter As clTypeCounter, ByVal _LightLibrary As ClLightLibrary, ByVal _clCounter As ClCounters)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        ActiveCounter = _ActiveCounter
        LightLibrary = _LightLibrary
        clCounter = _clCounter
    End Sub
    ''' <summary>
    ''' Builds one row per range in nine columns (0 to 8): counter name, range name, number, start
    ''' value, last value, user, comment, date and time.
    ''' </summary>
    Private Sub frmWatchReservations_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' BeginUpdate stops the ListView from redrawing while the rows are added; it is
            ' matched by EndUpdate on both the normal and the error path.
            swflvReserv.BeginUpdate()
            For Each clRng As clRangeCounter In ActiveCounter._lstRangeCounter
                Dim lviTmp As ListViewItem = swflvReserv.Items.Add(clRng.CounterName)
                lviTmp.SubItems.Add(clRng.Name)
                lviTmp.SubItems.Add(clRng.Number)
                lviTmp.SubItems.Add(clRng.StartValue)
                ' Only the last ';'-separated entry is shown; for "A1;A2;A3" the column shows
                ' "A3".
                lviTmp.SubItems.Add(clRng.lstValues.Split(";").Last)
                lviTmp.SubItems.Add(clRng.User)
                lviTmp.SubItems.Add(clRng.Comment)
                ' Dates before 2010 show the same translated text in both the date and time
                ' columns instead of a real date.
                If clRng.CreationDate.Year < 2010 Then
                    lviTmp.SubItems.Add(LightLibrary.Traduction2("msg088", "", "", "", "", "", ""))
                    lviTmp.SubItems.Add(LightLibrary.Traduction2("msg088", "", "", "", "", "", ""))
                Else
                    lviTmp.SubItems.Add(clRng.CreationDate.ToShortDateString)
                    Dim strTime As String = clRng.CreationDate.ToShortTimeString
                    ' A short time string of exactly "00:00" shows the translated text in the time
                    ' column, while the date column keeps the real date.
                    If strTime = "00:00" Then
                        lviTmp.SubItems.Add(LightLibrary.Traduction2("msg088", "", "", "", "", "", ""))
                    Else
                        lviTmp.SubItems.Add(strTime)
                    End If
                End If
                ' Builds a list-type counter for this range from the first and last ';'-separated
                ' entries of lstValues plus the full string. For "A1;A2;A3" these are "A1" and
                ' "A3"; an empty lstValues gives "" for both.
                Dim _RangeClickCounter As New clTypeCounter(LightLibrary, String.Concat(clRng.CounterName, "_", clRng.Name), clTypeCounter.enmTypeCounter._List, clRng.lstValues.Split(";").First, ActiveCounter.ValueCounter(""), clRng.Number, ActiveCounter.Format, clRng.lstValues.Split(";").Last, clRng.lstValues)
                _RangeClickCounter.RangeCounter = True
                _RangeClickCounter.RangeUser = clRng.User
                _RangeClickCounter.RangeNbr = clRng.Number
                _RangeClickCounter.RangeComment = clRng.Comment
                _RangeClickCounter.RangeDate = clRng.CreationDate
                ' AutoName is set only when the range is automatic, so it keeps whatever the
                ' constructor gave it otherwise.
                If clRng.CounterAuto = clTypeCounter.enmAuto._True Then
                    _RangeClickCounter.Auto = clTypeCounter.enmAuto._True
                    _RangeClickCounter.AutoName = clRng.CounterName
                Else
                    _RangeClickCounter.Auto = clTypeCounter.enmAuto._False
                End If
                ' Every range counter takes the ID of the parent counter, not an ID of its own.
                _RangeClickCounter.ID = ActiveCounter.ID
                ' The Tag is what the export handlers read back, so they act on this object and
                ' not on the displayed text.
                lviTmp.Tag = _RangeClickCounter
                lstItem.Add(lviTmp)
            Next
            swflvReserv.EndUpdate()
        Catch ex As Exception
            ' Rows added before the failure stay visible, and lstItem holds only those rows.
            swflvReserv.EndUpdate()
            LightLibrary.WriteInLog("Error in 'frmWatchReservations_Load'", False)
            LightLibrary.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the first selected row to a .scxml file; nothing happens when no row is selected.
    ''' </summary>
    Private Sub swftsmSMCXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swftsmSMCXML.Click
        If swflvReserv.SelectedItems.Count = 0 Then Exit Sub
        Dim lviTmp As ListViewItem = swflvReserv.SelectedItems.Item(0)
        Dim _RangeClickCounter As clTypeCounter = lviTmp.Tag
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.Title = LightLibrary.Traduction2("msg051", "", "", "", "", "", "")
        SaveFileDialog1.DefaultExt = "scxml"
        ' Column 1 holds the range name, which serves as both the default file name and the lookup
        ' key below.
        SaveFileDialog1.FileName = lviTmp.SubItems(1).Text
        SaveFileDialog1.Filter = "Document SCXML|*.scxml"
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            'enregistre le fichier xml histo
            Try
                ' Find returns the first range whose name matches the text, or Nothing if none
                ' does; that result is passed on unchanged.
                Dim _RangeClickC As clRangeCounter = ActiveCounter._lstRangeCounter.Find(Function(m) m.Name = lviTmp.SubItems(1).Text)
                clCounter.CreateRangeCounterFile(_RangeClickCounter, SaveFileDialog1.FileName, _RangeClickC)
                MessageBox.Show(LightLibrary.Traduction2("msg053", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch ex As Exception
                MessageBox.Show(LightLibrary.Traduction2("msg054", "", "", "", "", "", "") & vbNewLine & vbNewLine & ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the values of the first selected row as CSV through ClCounters, using the Tag
    ''' counter and the row's user and comment columns (5 and 6).
    ''' </summary>
    Private Sub swftsmSCV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swftsmSCV.Click
        If swflvReserv.SelectedItems.Count = 0 Then Exit Sub
        Dim lviTmp As ListViewItem = swflvReserv.SelectedItems.Item(0)
        Dim _RangeClickCounter As clTypeCounter = lviTmp.Tag

        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.DefaultExt = "csv"
        SaveFileDialog1.FileName = _RangeClickCounter.Name
        SaveFileDialog1.Filter = "Document csv|*.csv"
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            'Création d'un fichier csv pour sauvegarde des paramétres
            Try
                ' Reads the "Concat" value under "Variables" with a default of "False" and
                ' converts it to Boolean; it is only passed on to the CSV writer.
                Dim _pbParamcsv As Boolean = LightLibrary.GetXMLSetting("Variables", "Concat", "False", "2025", "SmartCounter", "")
                ' Only the folder of the chosen path is passed, so the file name typed in the
                ' dialog is not used here. The current time is passed instead of the range's
                ' creation date.
                clCounter.CreateRangeValuesCSV(ActiveCounter.Name, _RangeClickCounter.AutoName, _RangeClickCounter.Name, _RangeClickCounter.StepCounter, lviTmp.SubItems(5).Text, lviTmp.SubItems(6).Text, Date.Now, _RangeClickCounter.List, Path.GetDirectoryName(SaveFileDialog1.FileName), _pbParamcsv)
                MessageBox.Show(LightLibrary.Traduction2("msg056", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch ex As Exception
                MessageBox.Show(LightLibrary.Traduction2("msg057", "", "", "", "", "", "") & vbNewLine & vbNewLine & ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes every row currently shown, so a search filter limits what is exported, under one
    ''' translated header line.
    ''' </summary>
    Private Sub swfsbExportCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfsbExportCSV.Click
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.DefaultExt = "csv"
        SaveFileDialog1.Filter = "Document csv|*.csv"
        Try
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                Dim f_swWriter As StreamWriter = Nothing
                Try
                    Dim bln_FlagAppend As Boolean = False
                    ' Append is False, so an existing file at the chosen path is overwritten.
                    f_swWriter = New StreamWriter(SaveFileDialog1.FileName, bln_FlagAppend, Encoding.Default)
                    f_swWriter.AutoFlush = True
                    'Header
                    Dim _strData As String = String.Concat(LightLibrary.Traduction2("msg065", "", "", "", "", "", ""), ";", LightLibrary.Traduction2("msg066", "", "", "", "", "", ""), ";", LightLibrary.Traduction2("msg067", "", "", "", "", "", ""), ";", LightLibrary.Traduction2("msg068", "", "", "", "", "", ""), ";", LightLibrary.Traduction2("msg069", "", "", "", "", "", ""), ";", LightLibrary.Traduction2("msg070", "", "", "", "", "", ""), ";", LightLibrary.Traduction2("msg071", "", "", "", "", "", ""), ";", LightLibrary.Traduction2("msg087", "", "", "", "", "", ""))
                    f_swWriter.WriteLine(_strData)
                    ' Columns 0 to 7 are written, joined with ';'; the time column (8) is left
                    ' out, matching the eight header fields.
                    For Each I As ListViewItem In swflvReserv.Items
                        Dim strLine As String = String.Concat(I.Text, ";", I.SubItems.Item(1).Text, ";", I.SubItems.Item(2).Text, ";", I.SubItems.Item(3).Text, ";", I.SubItems.Item(4).Text, ";", I.SubItems.Item(5).Text, ";", I.SubItems.Item(6).Text, ";", I.SubItems.Item(7).Text)
                        f_swWriter.WriteLine(strLine)
                    Next

                    f_swWriter.Flush()
                    f_swWriter.Close()
                    f_swWriter = Nothing
                    MessageBox.Show(LightLibrary.Traduction2("msg072", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Catch ex As Exception
            LightLibrary.WriteInLog("Error in 'swfsbExportCSV_Click'", False)
            LightLibrary.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each click flips the sort direction, whatever column was clicked, and installs a new
    ''' comparer; setting ListViewItemSorter makes the ListView sort at once.
    ''' </summary>
    Private Sub swflvReserv_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles swflvReserv.ColumnClick
        Try
            If Me.swflvReserv.Sorting = SortOrder.Ascending Then
                Me.swflvReserv.Sorting = SortOrder.Descending
            Else
                Me.swflvReserv.Sorting = System.Windows.Forms.SortOrder.Ascending
            End If
            ' The second argument chooses the comparison: 0 for text, 1 for numbers (number, start
            ' value, last value), 2 for dates (creation date). The time column sorts as text.
            Select Case e.Column
                Case 0
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 0, Me.swflvReserv.Sorting)
                Case 1
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 0, Me.swflvReserv.Sorting)
                Case 2
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 1, Me.swflvReserv.Sorting)
                Case 3
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 1, Me.swflvReserv.Sorting)
                Case 4
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 1, Me.swflvReserv.Sorting)
                Case 5
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 0, Me.swflvReserv.Sorting)
                Case 6
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 0, Me.swflvReserv.Sorting)
                Case 7
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 2, Me.swflvReserv.Sorting)
                Case 8
                    Me.swflvReserv.ListViewItemSorter = New ListViewItemComparer(e.Column, 0, Me.swflvReserv.Sorting)
            End Select
        Catch ex As Exception
            LightLibrary.WriteInLog("Error in 'swflvReserv.ColumnClick'", False)
            LightLibrary.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the visible rows from lstItem on every keystroke. Clear detaches the shared
    ''' ListViewItem objects first, so they can be added again without belonging to the list twice.
    ''' </summary>
    Private Sub swftbSearch_TextChanged(sender As Object, e As EventArgs) Handles swftbSearch.TextChanged
        swflvReserv.BeginUpdate()
        ' Empty or whitespace-only search text restores all rows in their original load order.
        If swftbSearch.Text.Trim.Length = 0 Then
            swflvReserv.Items.Clear()
            For Each I As ListViewItem In lstItem
                swflvReserv.Items.Add(I)
            Next
        Else
            swflvReserv.Items.Clear()
            ' Keeps a row when any of its nine columns contains the search text, ignoring case;
            ' for "dup" a user named "Dupont" matches.
            For Each I As ListViewItem In lstItem
                'Filter
                If I.Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(1).Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(2).Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(3).Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(4).Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(5).Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(6).Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(7).Text.ToLower.Contains(swftbSearch.Text.ToLower) _
                    OrElse I.SubItems(8).Text.ToLower.Contains(swftbSearch.Text.ToLower) Then
                    swflvReserv.Items.Add(I)
                End If
            Next
        End If

        swflvReserv.EndUpdate()
    End Sub

    ''' <summary>
    ''' Compares two ListView rows on one column as text, number or date, and inverts the result for
    ''' descending order.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer = 0
        Private SortOrder As System.Windows.Forms.SortOrder
        Private Format As Integer = 0
        Public Sub New()
            col = 0
            Format = 0
        End Sub
        Public Sub New(ByVal _Column As Integer, ByVal _Format As Integer, ByVal _SortOrder As System.Windows.Forms.SortOrder)
            col = _Column
            Format = _Format
            SortOrder = _SortOrder
        End Sub
        ''' <summary>
        ''' Any conversion failure is caught and the pair is treated as equal, so rows whose text
        ''' cannot be parsed keep no defined order among themselves.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Try
                ' Returns 0 (equal) when x has fewer subitems than col - 1.
                If CType(x, ListViewItem).SubItems.Count < col - 1 Then Return 0
                ' Sort value (format)
                Select Case Format
                    ' Removes a " ko" suffix before converting to Double. Ascending, "9" and "10"
                    ' give 9 - 10 = -1, so -1 is returned and 9 comes first, where text order
                    ' would put "10" first.
                    Case 1
                        Dim xValue As Double = CType(CType(x, ListViewItem).SubItems(col).Text.ToLower.Replace(" ko", String.Empty), Double)
                        Dim yValue As Double = CType(CType(y, ListViewItem).SubItems(col).Text.ToLower.Replace(" ko", String.Empty), Double)
                        Dim result As Double = xValue - yValue
                        If result < 0 Then
                            Return If(SortOrder = SortOrder.Ascending, -1, 1)
                        ElseIf result > 0 Then
                            Return If(SortOrder = SortOrder.Ascending, 1, -1)
                        ElseIf result = 0 Then
                            Return 0
                        End If
                    ' Converts the column text to Date with the current culture; the translated
                    ' placeholder shown for old dates does not convert, so the catch below returns
                    ' 0.
                    Case 2
                        Dim xValue As Date = CType(CType(x, ListViewItem).SubItems(col).Text, Date)
                        Dim yValue As Date = CType(CType(y, ListViewItem).SubItems(col).Text, Date)
                        If xValue < yValue Then
                            Return If(SortOrder = SortOrder.Ascending, -1, 1)
                        ElseIf xValue > yValue Then
                            Return If(SortOrder = SortOrder.Ascending, 1, -1)
                        Else
                            Return 0
                        End If
                    Case Else
                        ' On compare deux objets de type string
                        Dim str1 As String
                        ' On extrait le texte à partir de l'argument x reçu
                        str1 = CType(x, ListViewItem).SubItems(col).Text
                        ' On extrait le texte à partir de l'argument y reçu
                        Dim substring As String = CType(y, ListViewItem).SubItems(col).Text
                        ' String.Compare here is case-sensitive and culture-aware; negating the
                        ' result reverses the order for descending sorts.
                        Dim result As Integer = String.Compare(str1, substring)
                        Return If(SortOrder = SortOrder.Ascending, result, -result)
                End Select
            Catch ex As Exception

            End Try
            ' Reached only after an exception, since each format branch returns its own result.
            Return 0
        End Function
    End Class
End Class

' Sorts and matches entries of the control's file list, and handles the file-type filter button.
' Both ListViewItem comparers read one column's subitem text, chosen at construction, and compare
' it as text, date, size or integer depending on the column index; the second class orders each
' case the opposite way from the first. eQualFilePath matches InfoFile entries by file name
' regardless of case. The click handler shows frmType, rebuilds the list, then raises
' mcFilterChanged with filter flags read from the XML settings.
Imports System
Imports System.Windows.Forms
Imports pdm = myPDMStandard.Programmation

Partial Public Class SelectFilesAndFolders
    Inherits UserControl

    ''' <summary>
    ''' Columns 0, 1, 2 and 6 sort as ascending text, while date, size and number columns sort
    ''' descending, so the newest or largest item comes first.
    ''' </summary>
    Public Class ListViewItemComparerUp
        Implements IComparer
        ''' <summary>
        ''' Index of the subitem whose text is compared; the parameterless constructor uses column
        ''' 0.
        ''' </summary>
        Dim inCol As Int32
        Public Sub New()
            inCol = 0
        End Sub
        Public Sub New(ByVal column As Int32)
            inCol = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) _
           As Int32 Implements IComparer.Compare
            Dim stX, stY As String
            ' A failed cast or conversion does not throw here; execution resumes at the next
            ' statement, so a value that cannot convert stays 0.
            On Error Resume Next
            stX = CType(x, ListViewItem).SubItems(inCol).Text
            stY = CType(y, ListViewItem).SubItems(inCol).Text
            ' If both texts are empty the items are equal; VB treats Nothing and "" alike in this
            ' comparison.
            If stX + stY = vbNullString Then Return 0
            Select Case inCol
                Case 0, 1, 2, 6 'Libelle, Type, Chemin
                    Return String.Compare(stX, stY)
                Case 3  'Date
                    Dim date1, date2 As Double
                    date1 = CDate(stX).ToOADate
                    date2 = CDate(stY).ToOADate
                    ' The operands are swapped to sort descending, so an OADate of 45000 sorts
                    ' before 44000.
                    Return date2.CompareTo(date1)
                Case 4  'Taille
                    Dim size1, size2 As Integer
                    ' The last three characters are dropped before conversion, so "250 KB" becomes
                    ' 250.
                    size1 = CInt(Strings.Left(stX, Len(stX) - 3))
                    size2 = CInt(Strings.Left(stY, Len(stY) - 3))
                    Return size2.CompareTo(size1)

                Case 5  'Numéro de version
                    ' An empty version counts as 0, which puts items with no version last in this
                    ' descending order.
                    If stX = "" Then stX = "0"
                    If stY = "" Then stY = "0"
                    Dim Version1, Version2 As Integer
                    Version1 = CInt(stX)
                    Version2 = CInt(stY)
                    Return Version2.CompareTo(Version1)

                Case Else
                    If stX = "" Then stX = "0"
                    If stY = "" Then stY = "0"
                    ' When both texts are numeric they compare as integers, so "10" sorts before
                    ' "9"; otherwise the comparison is plain ascending text.
                    If IsNumeric(stX) AndAlso IsNumeric(stY) Then
                        Dim Version1, Version2 As Integer
                        Version1 = CInt(stX)
                        Version2 = CInt(stY)
                        Return Version2.CompareTo(Version1)
                    Else
                        Return String.Compare(stX, stY)
                    End If
            End Select
            Return 0
        End Function
    End Class
    ''' <summary>
    ''' Mirror of ListViewItemComparerUp: every branch swaps its operands, so text sorts descending
    ''' and dates, sizes and numbers sort ascending.
    ''' </summary>
    Public Class ListViewItemComparerDown
        Implements IComparer
        Dim inCol As Int32
        Public Sub New()
            inCol = 0
        End Sub
        Public Sub New(ByVal column As Int32)
            inCol = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) _
           As Int32 Implements IComparer.Compare
            Dim stX, stY As String
            On Error Resume Next
            stX = CType(x, ListViewItem).SubItems(inCol).Text
            stY = CType(y, ListViewItem).SubItems(inCol).Text
            If stX + stY = vbNullString Then Return 0
            Select Case inCol
                Case 0, 1, 2, 6 'Libelle, Type, Chemin
                    Return String.Compare(stY, stX)
                Case 3  'Date
                    Dim date1, date2 As Double
                    date1 = CDate(stX).ToOADate
                    date2 = CDate(stY).ToOADate
                    ' Oldest date first.
                    Return date1.CompareTo(date2)
                Case 4  'Taille
                    Dim size1, size2 As Integer
                    size1 = CInt(Strings.Left(stX, Len(stX) - 3))
                    size2 = CInt(Strings.Left(stY, Len(stY) - 3))
                    Return size1.CompareTo(size2)

                Case 5  'Numéro de version
                    If stX = "" Then stX = "0"
                    If stY = "" Then stY = "0"
                    Dim Version1, Version2 As Integer
                    Version1 = CInt(stX)
                    Version2 = CInt(stY)
                    Return Version1.CompareTo(Version2)

                Case Else
                    If stX = "" Then stX = "0"
                    If stY = "" Then stY = "0"
                    If IsNumeric(stX) AndAlso IsNumeric(stY) Then

                        Dim Version1, Version2 As Integer
                        Version1 = CInt(stX)
                        Version2 = CInt(stY)
                        Return Version1.CompareTo(Version2)

                    Else
                        ' Operands reversed for descending text order.
                        Return String.Compare(stY, stX)
                    End If
            End Select
            Return 0
        End Function
    End Class

    Public Class eQualFilePath
        Implements IEqualityComparer(Of InfoFile)
        ''' <summary>
        ''' hCode is never assigned, so every InfoFile hashes to 0 and hash-based collections call
        ''' Equals1 for every candidate pair.
        ''' </summary>
        Public Function GetHashCode1(ByVal obj As InfoFile) As Integer Implements IEqualityComparer(Of InfoFile).GetHashCode
            Dim hCode As Integer
            Return hCode
        End Function
        ''' <summary>
        ''' Nothing on either side returns False, even when both are Nothing; the same reference
        ''' returns True; otherwise lowercased stFileName values are compared, so "Part.TXT" matches
        ''' "part.txt".
        ''' </summary>
        Public Function Equals1(ByVal x As InfoFile, ByVal y As InfoFile) As Boolean Implements IEqualityComparer(Of InfoFile).Equals
            ' Check exotic conditions.
            If x Is Nothing Then
                Return False
            End If
            If y Is Nothing Then
                Return False
            End If

            If x Is y Then
                Return True
            Else
                ' Return true if they match.
                ' Otherwise, false.
                Return (x.stFileName.ToLower.Equals(y.stFileName.ToLower)) AndAlso (x.stFileName.ToLower.Equals(y.stFileName.ToLower))
            End If
        End Function
    End Class

    Private Async Sub swfbTypeFiles_Click(sender As Object, e As EventArgs) Handles swfbTypeFiles.Click
        Dim parentForm As Form = swfbTypeFiles.FindForm
        ' TopMost is saved and cleared so the modal frmType can show above the host form, then
        ' restored once the dialog work is done.
        Dim stayOnTopFlag As Boolean = parentForm.TopMost
        parentForm.TopMost = False
        Dim frm As New frmType(Me)
        If frm.ShowDialog() = DialogResult.OK Then
            RefrechList(swflvFiles)
            blProcessStart = False
            ' The rest of the handler, including the TopMost restore and disposal, runs only after
            ' AddViewProperties completes; recursion follows swfcbRecursivity.
            Await AddViewProperties(swflvFiles, swfcbRecursivity.Checked)
            'Call all filters events are occured (allowing combined multiples filters)
            Dim arg As New EventArgs_FilterChange
            ' Each flag is read from the frmType section of the XML settings, with "False" as the
            ' default.
            arg.WithPart = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", "False", "2025", stApplicationName, "")
            arg.WithAssembly = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", "False", "2025", stApplicationName, "")
            arg.WithDrawing = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", "False", "2025", stApplicationName, "")
            arg.WithFolder = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfrbFolders.Checked", "False", "2025", stApplicationName, "")
            ' In folder mode only the folder-path button stays enabled and the list is refilled
            ' with folders.
            If arg.WithFolder Then
                swfbPathFiles.Enabled = False
                swfbPathFolder.Enabled = True
                RefrechListFolder(swflvFiles)
            Else
                swfbPathFiles.Enabled = True
            End If

            ' Subscribers receive all four flags together, so several filters can apply at once.
            RaiseEvent mcFilterChanged(Me, arg)
        End If
        parentForm.TopMost = stayOnTopFlag
        ' Reached on both the OK and cancel paths, so the dialog is always released.
        frm.Dispose()
        frm = Nothing
    End Sub

End Class

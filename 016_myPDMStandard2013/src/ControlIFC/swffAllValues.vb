' Shows one classification file from Service.IFCPath as a tree and lets the user pick a leaf
' entry. The caller sets IFCCategory and SelectedName before showing it; IFCCategory and
' SelectedFile translate between a category and a file name. On load the file list is filled, and
' selecting an item loads that file into the tree. Clicking a leaf stores its text in SelectedName
' and closes with OK, after which the caller reads SelectedName and IFCCategory.
Imports System.IO
Namespace ControlIFC
Public Class swffAllValues

    Private _IFCCategory As Service.IFCCategories
	Private _ForceManualPosition As Boolean
	Private _ManualX As Int32
	Private _ManualY As Int32
	Public Property ForceManualPosition() As Boolean
		Get
			Return _ForceManualPosition
		End Get
		Set(ByVal value As Boolean)
			_ForceManualPosition = value
		End Set
	End Property
	Public Property ManualX() As Int32
		Get
			Return _ManualX
		End Get
		Set(ByVal value As Int32)
			_ManualX = value
		End Set
	End Property
	Public Property ManualY() As Int32
		Get
			Return _ManualY
		End Get
		Set(ByVal value As Int32)
			_ManualY = value
		End Set
	End Property


    Public Property IFCCategory As Service.IFCCategories
		Get
            ' The category is recomputed from the file name on every read, so it follows the file
            ' the user switched to. An empty or unknown file name reads back as IFC.
            Select Case SelectedFile
                Case "aec_classification"
                    _IFCCategory = Service.IFCCategories.IFC

                Case "OmniClassTaxonomy"
                    _IFCCategory = Service.IFCCategories.Omniclass

                Case "uniclasstaxonomy"
                    _IFCCategory = Service.IFCCategories.Uniclass2015

                Case Else
                    _IFCCategory = Service.IFCCategories.IFC
            End Select
            Return _IFCCategory
        End Get
        Set(value As Service.IFCCategories)
            ' Each branch writes a non-empty file name, so once the category has been set,
            ' SelectedFile stops guessing from SelectedName.
            Select Case value
                Case Service.IFCCategories.IFC
                    _SelectedFile = "aec_classification"

                Case Service.IFCCategories.Omniclass
                    _SelectedFile = "OmniClassTaxonomy"

                Case Service.IFCCategories.Uniclass2015
                    _SelectedFile = "uniclasstaxonomy"

                Case Else
                    _SelectedFile = "aec_classification"
            End Select
            _IFCCategory = value
        End Set
    End Property

    Public Property SelectedName As String

	Private _SelectedFile As String = String.Empty
    Private Property SelectedFile As String
		Get
			' The prefix guess runs only while no file is known, and its result is kept. Later
			' tests win: for example "Pr_20_85" matches only the P test and gives
			' uniclasstaxonomy. A name matching no prefix leaves the file empty.
			If _SelectedFile = String.Empty Then
                If SelectedName = String.Empty Then
                    _SelectedFile = String.Empty
                Else
                    If SelectedName.StartsWith("IFC") Then _SelectedFile = "aec_classification"
                    If SelectedName.StartsWith("23") Then _SelectedFile = "OmniClassTaxonomy"
                    If SelectedName.ToUpper.StartsWith("S") OrElse SelectedName.ToUpper.StartsWith("P") OrElse SelectedName.ToUpper.StartsWith("E") OrElse SelectedName.ToUpper.StartsWith("C") Then _SelectedFile = "uniclasstaxonomy"
                End If

            End If
			Return _SelectedFile
		End Get
		Set(value As String)
            _SelectedFile = value
        End Set
	End Property

    Private Sub swffAllValues_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            For Each stFile In Directory.GetFiles(Service.IFCPath)
                swfcbFiles.Items.Add(Path.GetFileNameWithoutExtension(stFile))
            Next

            ' With no known file, the first listed file is chosen. Otherwise, selecting the item
            ' raises SelectedIndexChanged, which loads the tree before the search below runs.
            If SelectedFile = String.Empty Then
                swfcbFiles.SelectedIndex = 0
            Else
                swfcbFiles.SelectedItem = SelectedFile

                ' Find matches node keys across all levels, and the Text comparison keeps only
                ' nodes whose displayed text equals the name.
                For Each Node As TreeNode In swftvAllValues.Nodes.Find(SelectedName, True)
                    If Node.Text = SelectedName Then
                        Node.EnsureVisible()
                        swftvAllValues.SelectedNode = Node
                    End If
                Next
            End If

            RD_GLOBAL.rdStandard.mcControl.GetFormState(Me, False, String.Empty, RD_GLOBAL.VERSION, RD_GLOBAL.PRODUCT_NAME)
            ' Applied after GetFormState so the cursor position takes precedence over the restored
            ' placement.
            If ForceManualPosition Then
                StartPosition = FormStartPosition.Manual
                Left = ManualX
                Top = ManualY
            Else
                StartPosition = FormStartPosition.CenterParent
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "RdTreeListIFC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub swfcbFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbFiles.SelectedIndexChanged
		Try
            Dim fl As String = Path.Combine(Service.IFCPath, swfcbFiles.Text & ".txt")
            ' Recording the chosen file is what makes IFCCategory report the category of the file
            ' the user switched to.
            SelectedFile = swfcbFiles.Text

            swftvAllValues.Nodes.Clear()

            Dim CurrentNode As TreeNode
            Using FileReader As New StreamReader(fl)
                Do
                    Dim stRead As String = FileReader.ReadLine
                    ' A "No classification" line becomes a plain top-level node, and the next line
                    ' is read so it is parsed as an ordinary entry.
                    If stRead.ToLower.StartsWith("no classification") Then
                        CurrentNode = swftvAllValues.Nodes.Add("No classification")
                        stRead = FileReader.ReadLine
                    End If
                    Dim stSplit() As String = stRead.Split(vbTab)
                    If stSplit.Count >= 3 Then
                        Dim stText As String = Service.FormatText(stSplit(0), stSplit(1))
                        Dim IFCLevel As Integer = CInt(stSplit(2))

                        CurrentNode = swftvAllValues.Nodes.Add(stText)

                        ' The reader is shared with Service.AddSubNodes, so this loop continues
                        ' from wherever that call leaves the stream.
                        Service.AddSubNodes(swftvAllValues, CurrentNode, FileReader)
                    End If


                Loop While FileReader.EndOfStream = False
            End Using
		Catch err As System.Exception
            MessageBox.Show(err.ToString, "RdTreeListIFC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	Private Sub swftvAllValues_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles swftvAllValues.NodeMouseClick
		' Only leaves can be chosen; setting DialogResult on a modal form closes it and returns OK
		' to the caller.
		If e.Node.Nodes.Count = 0 Then
            SelectedName = e.Node.Text
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub swffAllValues_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RD_GLOBAL.rdStandard.mcControl.SaveFormState(Me, False, String.Empty, RD_GLOBAL.VERSION, RD_GLOBAL.PRODUCT_NAME)
    End Sub

    Private Sub swftvAllValues_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles swftvAllValues.AfterSelect

    End Sub

    Private Sub swfClose_Click(sender As Object, e As EventArgs) Handles swfClose.Click
        ' The callers treat Abort like any non-OK result and leave their values unchanged.
        DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub
End Class
End Namespace

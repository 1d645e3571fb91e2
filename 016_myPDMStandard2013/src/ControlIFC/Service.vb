' Finds the folder that holds the classification text files and builds TreeView nodes from their
' tab-separated lines. Each line carries a code, a label and a depth. FormatText joins the code
' and label into the node text, and AddSubNodes uses the depth to attach the node under the right
' parent.
Imports System.IO
Namespace ControlIFC
Public NotInheritable Class Service
    Private Shared _IFCPath As String
	Public Shared Property IFCPath() As String
		Get
            ' A stored path that is not an existing directory is rebuilt from the language, even
            ' one given through the setter. iLanguage 0 gives the french folder and any other
            ' value gives english.
            If Directory.Exists(_IFCPath) = False Then
                Dim stFolder As String = String.Empty
                If RD_GLOBAL.rdStandard.iLanguage = 0 Then
                    stFolder = "french"
                Else
                    stFolder = "english"
                End If

                _IFCPath = System.IO.Path.Combine(RD_GLOBAL.rdStandard.mcmyCAD.GetSolidWorksFolder(-1), String.Format("lang\{0}\IFC", stFolder))
            End If
			Return _IFCPath
		End Get
		Set(ByVal value As String)
            _IFCPath = value
		End Set
	End Property
#Region "My_Function"
	Public Shared Sub AddSubNodes(ByRef _TreeView As TreeView, ByRef _CurrentNode As TreeNode, ByRef _File As StreamReader)
		Try
			' Starts at level 1 because the caller has just added the block's root node and passed
			' it in as _CurrentNode.
			Dim _oldLevel As Integer = 1
			Do
				Dim stValue As String = _File.ReadLine
				' ReadLine returns Nothing at the end of the stream, and VB compares that equal to
				' String.Empty, so either a blank line or the end finishes the block.
				If stValue = String.Empty Then
					Exit Do
				End If

				Dim stSplit() As String = stValue.Split(vbTab)
				Dim stText As String = FormatText(stSplit(0), stSplit(1))
				Dim _newLevel As Integer = CInt(stSplit(2))
				
				' Depths are clamped: a depth below 1 makes a sibling, and a jump of more than one
				' level makes a child.
				If _newLevel < 1 Then
					_newLevel = _oldLevel
				End If
				If _newLevel > _oldLevel + 1 Then
					_newLevel = _oldLevel + 1
				End If

				If _newLevel = _oldLevel Then
					_CurrentNode = _CurrentNode.Parent
					If _CurrentNode Is Nothing Then
						_CurrentNode = _TreeView.Nodes.Add(stText)
					Else
						_CurrentNode = _CurrentNode.Nodes.Add(stText)
					End If
				ElseIf _newLevel = _oldLevel + 1 Then
					_CurrentNode = _CurrentNode.Nodes.Add(stText)
				ElseIf _newLevel = 1 Then
					_CurrentNode = _TreeView.Nodes.Add(stText)
				ElseIf _newLevel < _oldLevel Then
					'Go back number of levels between old and new
					For i As Integer = _oldLevel To _newLevel Step -1
						_CurrentNode = _CurrentNode.Parent
					Next

					If _CurrentNode Is Nothing Then
						_CurrentNode = _TreeView.Nodes.Add(stText)
					Else
						_CurrentNode = _CurrentNode.Nodes.Add(stText)
					End If
				End If
				' The Name is set so that swffAllValues can locate this node with Nodes.Find.
				_CurrentNode.Name = stText
				_oldLevel = _newLevel
			Loop While _File.EndOfStream = False
		Catch err As System.StackOverflowException
            MessageBox.Show(err.Message, "RdTreeListIFC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch err As System.Exception
            MessageBox.Show(err.Message, "RdTreeListIFC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

	''' <summary>
	''' A code equal to IFC in any case is joined directly: (IFC, Wall) gives IFCWall, while (23,
	''' Products) gives 23 - Products.
	''' </summary>
	Public Shared Function FormatText(ByVal stValue1 As String, ByVal stValue2 As String) As String
		Dim stReturn As String = String.Empty
		If stValue1.ToUpper = "IFC" Then
			stReturn = String.Format("{0}{1}", stValue1, stValue2)
		Else
			stReturn = String.Format("{0} - {1}", stValue1, stValue2)
		End If
		Return stReturn
	End Function
#End Region

	Public Enum IFCCategories
		IFC = 0
        Omniclass = 1
        Uniclass2015 = 2
	End Enum
End Class
End Namespace

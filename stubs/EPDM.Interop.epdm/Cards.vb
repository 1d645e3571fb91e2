' Stand-in for the PDM vault's data cards (IEdmCard5..6, IEdmCardControl5), defined in the
' vault's data file, and for the host's card view (IEdmCardView5/63), a plain WinForms
' placeholder: saving it hands the values of the card's controls to the callback.
Namespace EPDM.Interop.epdm

    Partial Friend Class EdmCard
        Inherits EdmDataObject
        Implements IEdmCard6

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Protected Overrides ReadOnly Property El As XElement
            Get
                Return Store.ElById("cards", "card", _id)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_Card
            End Get
        End Property

        Friend Function Controls() As List(Of EdmCardControl)
            Dim e As XElement = El
            If e Is Nothing Then Return New List(Of EdmCardControl)
            Return e.Elements("control").Select(Function(c) New EdmCardControl(_vault, c)).ToList()
        End Function

        Public Function GetFirstControlPosition() As IEdmPos5 Implements IEdmCard6.GetFirstControlPosition
            Return New EdmPos(Controls().Cast(Of Object)())
        End Function

        Public Function GetNextControl(poPos As IEdmPos5) As IEdmCardControl5 Implements IEdmCard6.GetNextControl
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmCardControl5)
        End Function
    End Class

    Partial Friend Class EdmCardControl
        Implements IEdmCardControl5

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _el As XElement

        Public Sub New(vault As EdmVault5, el As XElement)
            _vault = vault
            _el = el
        End Sub

        Public ReadOnly Property ID As Integer Implements IEdmObject5.ID
            Get
                Return CInt(_el.Attribute("id"))
            End Get
        End Property

        Public ReadOnly Property Name As String Implements IEdmObject5.Name
            Get
                Return CStr(_el.Attribute("name"))
            End Get
        End Property

        Public ReadOnly Property ObjectType As EdmObjectType Implements IEdmObject5.ObjectType
            Get
                Return EdmObjectType.EdmObject_CardControl
            End Get
        End Property

        Public ReadOnly Property Vault As IEdmVault5 Implements IEdmObject5.Vault
            Get
                Return _vault
            End Get
        End Property

        Public ReadOnly Property ControlType As EdmCardControlType Implements IEdmCardControl5.ControlType
            Get
                Return CType(CInt(If(_el.Attribute("type"), New XAttribute("type", 0))), EdmCardControlType)
            End Get
        End Property

        ''' <summary>The variable the control shows, by its name in the data file.</summary>
        Public ReadOnly Property VariableID As Integer Implements IEdmCardControl5.VariableID
            Get
                Dim n As String = CStr(_el.Attribute("variable"))
                If String.IsNullOrEmpty(n) Then Return 0
                Return CInt(_vault.Store.VariableElOrNew(n).Attribute("id"))
            End Get
        End Property

        Friend ReadOnly Property VariableName As String
            Get
                Return If(CStr(_el.Attribute("variable")), "")
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The host's card, as a plain WinForms panel: one label and text box a control, filled with
    ''' the file's values and shown in the parent window when that is a WinForms control.
    ''' </summary>
    Partial Friend Class EdmCardView
        Implements IEdmCardView63

        Private Const RowHeight As Integer = 25
        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _params As EdmCardViewParams
        Private ReadOnly _callback As IEdmCardViewCallback6
        Private ReadOnly _card As EdmCard
        Private ReadOnly _boxes As New Dictionary(Of Integer, TextBox)
        Private _panel As Panel

        Public Sub New(vault As EdmVault5, params As EdmCardViewParams, callback As IEdmCardViewCallback6)
            _vault = vault
            _params = params
            _callback = callback
            Dim cardId As Integer = params.mlCardID
            If cardId = 0 AndAlso params.mlFileID <> 0 Then
                cardId = New EdmFolder(vault, params.mlFolderID).GetCardID(IO.Path.GetExtension(New EdmFile(vault, params.mlFileID).Name))
            ElseIf cardId = 0 Then
                cardId = New EdmFolder(vault, params.mlFolderID).GetCardID(".")
            End If
            _card = New EdmCard(vault, cardId)
            Dim parent As Control = If(params.mhParentWindow = 0, Nothing, Control.FromHandle(New IntPtr(params.mhParentWindow)))
            If parent Is Nothing Then Return
            Dim fileEl As XElement = If(params.mlFileID = 0, Nothing, vault.Store.FileEl(params.mlFileID))
            _panel = New Panel With {.Left = params.mlX, .Top = params.mlY, .Width = 300, .Height = RowHeight * _card.Controls().Count}
            Dim row As Integer = 0
            ' In this stub, every control gets a text box, whatever its ControlType. Controls
            ' without a variable are only disabled. A card in the PDM API shows each control in
            ' the form its type defines.
            For Each c As EdmCardControl In _card.Controls()
                Dim v As XElement = If(fileEl Is Nothing OrElse c.VariableName = "", Nothing, VarValues.Read(fileEl, c.VariableName, "@", 0))
                _panel.Controls.Add(New Label With {.Text = c.Name, .Left = 0, .Top = row * RowHeight, .Width = 120})
                Dim box As New TextBox With {.Text = If(v Is Nothing, "", v.Value), .Left = 125, .Top = row * RowHeight, .Width = 170, .Enabled = c.VariableName <> ""}
                _panel.Controls.Add(box)
                _boxes(c.ID) = box
                row += 1
            Next
            parent.Controls.Add(_panel)
        End Sub

        Public Sub ShowWindow(bShow As Boolean) Implements IEdmCardView5.ShowWindow
            If _panel IsNot Nothing Then _panel.Visible = bShow
        End Sub

        ''' <summary>One row of 25 pixels a control, 300 wide.</summary>
        Public Sub GetCardSize(<Out> ByRef plWidth As Integer, <Out> ByRef plHeight As Integer) Implements IEdmCardView5.GetCardSize
            plWidth = 300
            plHeight = RowHeight * _card.Controls().Count
        End Sub

        ''' <summary>Hands each variable control's value (as typed, else the file's) to the callback.</summary>
        Public Function SaveData() As Integer Implements IEdmCardView5.SaveData
            Dim fileEl As XElement = If(_params.mlFileID = 0, Nothing, _vault.Store.FileEl(_params.mlFileID))
            For Each c As EdmCardControl In _card.Controls()
                If c.VariableName = "" Then Continue For
                Dim value As Object
                Dim box As TextBox = Nothing
                If _boxes.TryGetValue(c.ID, box) Then
                    value = box.Text
                Else
                    Dim v As XElement = If(fileEl Is Nothing, Nothing, VarValues.Read(fileEl, c.VariableName, "@", 0))
                    value = If(v Is Nothing, Nothing, CObj(v.Value))
                End If
                If _callback IsNot Nothing Then _callback.SetCtrlData(_params.mhParentWindow, _card.ID, c.ID, c.VariableID, c.VariableName, Me, value)
            Next
            Return 0
        End Function
    End Class

End Namespace

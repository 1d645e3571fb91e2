' Stand-in for the PDM interop's enumeration positions (IEdmPos5) and string lists (EdmStrLst5).
Namespace EPDM.Interop.epdm

    ''' <summary>A position in a list taken when the enumeration starts; IsNull once it is past the end.</summary>
    Partial Friend Class EdmPos
        Implements IEdmPos5

        Private ReadOnly _items As List(Of Object)
        Private _index As Integer

        Public Sub New(items As IEnumerable(Of Object))
            _items = items.ToList()
        End Sub

        Public ReadOnly Property IsNull As Boolean Implements IEdmPos5.IsNull
            Get
                Return _index >= _items.Count
            End Get
        End Property

        ''' <summary>A position over the objects that the entries stand for, each made from its id.</summary>
        Public Shared Function ById(entries As IEnumerable(Of XElement), make As Func(Of Integer, Object)) As EdmPos
            Return New EdmPos(entries.Select(Function(e) make(CInt(e.Attribute("id")))))
        End Function

        Public Function NextItem() As Object
            If IsNull Then Return Nothing
            _index += 1
            Return _items(_index - 1)
        End Function
    End Class

    Partial Friend Class EdmStrList
        Implements EdmStrLst5

        Private ReadOnly _items As New List(Of String)

        Public Sub New(items As IEnumerable(Of String))
            _items.AddRange(items)
        End Sub

        Public Function GetHeadPosition() As IEdmPos5 Implements IEdmStrLst5.GetHeadPosition
            Return New EdmPos(_items.Cast(Of Object)())
        End Function

        Public Function GetNext(poPos As IEdmPos5) As String Implements IEdmStrLst5.GetNext
            Return CStr(CType(poPos, EdmPos).NextItem())
        End Function

        Public Sub AddTail(bsString As String) Implements IEdmStrLst5.AddTail
            _items.Add(bsString)
        End Sub

        Public ReadOnly Property Count As Integer Implements IEdmStrLst5.Count
            Get
                Return _items.Count
            End Get
        End Property
    End Class

End Namespace
